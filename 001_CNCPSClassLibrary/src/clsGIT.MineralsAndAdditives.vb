' Exposes, as read-only properties of clsGIT, the mineral, vitamin and feed-additive values that
' other code in the class stores in private fields. Every getter either returns its backing field
' or looks up a string key in a Hashtable field and converts the entry to Single. Nothing here
' calculates, validates or assigns. Each of the 17 nutrients appears in parallel families: a
' total, a scaled total, a per-key table, an available total and its scaled form, all repeated
' again under the _NASEM suffix. Values are only as current as the last time the class filled the
' fields, so callers must read them after that step has run.
Option Strict Off
Option Explicit On

Partial Public Class clsGIT

    ''' <summary>
    ''' Ca_Total through VitE_Total are plain pass-throughs. Each returns its backing field with no
    ''' calculation, bounds check or refresh. A caller that reads one before the class has run the
    ''' step that fills it gets the earlier stored value, not a freshly computed one. The
    ''' parentheses around the returned field do not change the result.
    ''' </summary>
    Public ReadOnly Property Ca_Total() As Single
        Get
            Return (_Ca_Total)
        End Get
    End Property

    ''' <summary>
    ''' P_Total is stored on its own and has no link to Ca_Total or any other element total. Code
    ''' that needs a ratio between two totals must divide them itself and handle a zero denominator.
    ''' </summary>
    Public ReadOnly Property P_Total() As Single
        Get
            Return (_P_Total)
        End Get
    End Property

    Public ReadOnly Property Mg_Total() As Single
        Get
            Return (_Mg_Total)
        End Get
    End Property

    Public ReadOnly Property K_Total() As Single
        Get
            Return (_K_Total)
        End Get
    End Property

    Public ReadOnly Property S_Total() As Single
        Get
            Return (_S_Total)
        End Get
    End Property

    Public ReadOnly Property Na_Total() As Single
        Get
            Return (_Na_Total)
        End Get
    End Property

    Public ReadOnly Property Cl_Total() As Single
        Get
            Return (_Cl_Total)
        End Get
    End Property

    ''' <summary>
    ''' Me._Fe_Total names exactly the same field as _Fe_Total would, because the Me qualifier
    ''' changes nothing. This getter behaves like its neighbours, and the same holds for the other
    ''' Fe getters further down.
    ''' </summary>
    Public ReadOnly Property Fe_Total() As Single
        Get
            Return (Me._Fe_Total)
        End Get
    End Property

    Public ReadOnly Property Zn_Total() As Single
        Get
            Return (_Zn_Total)
        End Get
    End Property

    Public ReadOnly Property Cu_Total() As Single
        Get
            Return (_Cu_Total)
        End Get
    End Property

    Public ReadOnly Property Mn_Total() As Single
        Get
            Return (_Mn_Total)
        End Get
    End Property

    Public ReadOnly Property Se_Total() As Single
        Get
            Return (_Se_Total)
        End Get
    End Property

    Public ReadOnly Property Co_Total() As Single
        Get
            Return (_Co_Total)
        End Get
    End Property

    Public ReadOnly Property I_Total() As Single
        Get
            Return (_I_Total)
        End Get
    End Property

    ''' <summary>
    ''' VitA_Total, VitD_Total and VitE_Total close the list of 17 nutrients in a fixed order: seven
    ''' from Ca to Cl, seven from Fe to I, then these three. The Total, indexed Avail, table Avail
    ''' and Total_Avail families, and their _NASEM copies, each list all 17 in that order. Keeping
    ''' the order when adding a nutrient makes each family easy to check against the others.
    ''' </summary>
    Public ReadOnly Property VitA_Total() As Single
        Get
            Return (_VitA_Total)
        End Get
    End Property

    Public ReadOnly Property VitD_Total() As Single
        Get
            Return (_VitD_Total)
        End Get
    End Property

    Public ReadOnly Property VitE_Total() As Single
        Get
            Return (_VitE_Total)
        End Get
    End Property

    Public ReadOnly Property per_Ca_Total() As Single
        Get
            Return (_per_Ca_Total)
        End Get
    End Property

    Public ReadOnly Property per_P_Total() As Single
        Get
            Return (_per_P_Total)
        End Get
    End Property

    Public ReadOnly Property per_Mg_Total() As Single
        Get
            Return (_per_Mg_Total)
        End Get
    End Property

    Public ReadOnly Property per_K_Total() As Single
        Get
            Return (_per_K_Total)
        End Get
    End Property

    Public ReadOnly Property per_S_Total() As Single
        Get
            Return (_per_S_Total)
        End Get
    End Property

    Public ReadOnly Property per_Na_Total() As Single
        Get
            Return (_per_Na_Total)
        End Get
    End Property

    Public ReadOnly Property per_Cl_Total() As Single
        Get
            Return (_per_Cl_Total)
        End Get
    End Property

    ''' <summary>
    ''' The ppm_ getters cover the same seven elements as Fe_Total to I_Total. As with the per_
    ''' group, nothing here links ppm_Fe_Total to Fe_Total, so changing how one is stored without
    ''' the other leaves them out of step.
    ''' </summary>
    Public ReadOnly Property ppm_Fe_Total() As Single
        Get
            Return (_ppm_Fe_Total)
        End Get
    End Property

    Public ReadOnly Property ppm_Zn_Total() As Single
        Get
            Return (_ppm_Zn_Total)
        End Get
    End Property

    Public ReadOnly Property ppm_Cu_Total() As Single
        Get
            Return (_ppm_Cu_Total)
        End Get
    End Property

    Public ReadOnly Property ppm_Mn_Total() As Single
        Get
            Return (_ppm_Mn_Total)
        End Get
    End Property

    Public ReadOnly Property ppm_Se_Total() As Single
        Get
            Return (_ppm_Se_Total)
        End Get
    End Property

    Public ReadOnly Property ppm_Co_Total() As Single
        Get
            Return (_ppm_Co_Total)
        End Get
    End Property

    Public ReadOnly Property ppm_I_Total() As Single
        Get
            Return (_ppm_I_Total)
        End Get
    End Property

    ''' <summary>
    ''' VitA and VitD are exposed under a KIU_kg_ prefix, while VitE below uses IU_kg_. Code that
    ''' builds property names from a prefix must not assume one prefix fits all three vitamins.
    ''' </summary>
    Public ReadOnly Property KIU_kg_VitA_Total() As Single
        Get
            Return (_KIU_kg_VitA_Total)
        End Get
    End Property

    Public ReadOnly Property KIU_kg_VitD_Total() As Single
        Get
            Return (_KIU_kg_VitD_Total)
        End Get
    End Property

    Public ReadOnly Property IU_kg_VitE_Total() As Single
        Get
            Return (_IU_kg_VitE_Total)
        End Get
    End Property

#Region "BioAvailability"

    ''' <summary>
    ''' Each indexed _Avail property takes a string key X and reads the matching entry from a
    ''' Hashtable field. A Hashtable returns Nothing for a key it does not hold, and Nothing
    ''' converts to Single 0. An unknown or misspelled key therefore yields 0 rather than an error.
    ''' A Nothing key makes the Hashtable throw ArgumentNullException.
    ''' </summary>
    Public ReadOnly Property Ca_Avail(X As String) As Single
        Get
            ' The Hashtable indexer returns Object, which Option Strict Off at the top of the file
            ' lets VB convert to Single at run time; with Strict On this line would not compile.
            ' For example, a stored Double 0.35 comes back as 0.35F. A stored string is parsed
            ' using the current culture. A value that cannot be converted raises
            ' InvalidCastException here, not where it was stored.
            Return (_Ca_Avail(X))
        End Get
    End Property

    ''' <summary>
    ''' Keys are compared by the table's comparer, which for a default Hashtable is case-sensitive
    ''' string equality. In that case P_Avail("Corn") and P_Avail("corn") look up different entries,
    ''' and one of them may return 0.
    ''' </summary>
    Public ReadOnly Property P_Avail(X As String) As Single
        Get
            Return (_P_Avail(X))
        End Get
    End Property

    ''' <summary>
    ''' Converting to Single keeps about seven significant digits, so a stored Double 0.123456789 is
    ''' returned as 0.1234568. Callers that need the full stored value can read the raw entry from
    ''' the table returned by the parameterless Mg_Avail.
    ''' </summary>
    Public ReadOnly Property Mg_Avail(X As String) As Single
        Get
            Return (_Mg_Avail(X))
        End Get
    End Property

    Public ReadOnly Property K_Avail(X As String) As Single
        Get
            Return (_K_Avail(X))
        End Get
    End Property

    Public ReadOnly Property S_Avail(X As String) As Single
        Get
            Return (_S_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Na_Avail(X As String) As Single
        Get
            Return (_Na_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Cl_Avail(X As String) As Single
        Get
            Return (_Cl_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Fe_Avail(X As String) As Single
        Get
            Return (Me._Fe_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Zn_Avail(X As String) As Single
        Get
            Return (_Zn_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Cu_Avail(X As String) As Single
        Get
            Return (_Cu_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Mn_Avail(X As String) As Single
        Get
            Return (_Mn_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Se_Avail(X As String) As Single
        Get
            Return (_Se_Avail(X))
        End Get
    End Property

    Public ReadOnly Property Co_Avail(X As String) As Single
        Get
            Return (_Co_Avail(X))
        End Get
    End Property

    Public ReadOnly Property I_Avail(X As String) As Single
        Get
            Return (_I_Avail(X))
        End Get
    End Property
    ''' <summary>
    ''' The vitamin indexers use the same lookup and conversion as the element ones. Each nutrient
    ''' keeps its own Hashtable, and the tables need not share keys. A key missing from VitA's table
    ''' gives 0 even if the same key exists in another nutrient's table.
    ''' </summary>
    Public ReadOnly Property VitA_Avail(X As String) As Single
        Get
            Return (_VitA_Avail(X))
        End Get
    End Property

    Public ReadOnly Property VitD_Avail(X As String) As Single
        Get
            Return (_VitD_Avail(X))
        End Get
    End Property

    Public ReadOnly Property VitE_Avail(X As String) As Single
        Get
            Return (_VitE_Avail(X))
        End Get
    End Property

    ''' <summary>
    ''' Each parameterless overload returns the Hashtable itself, the same object that the indexed
    ''' overload of the same name reads. VB tells the two apart by argument count, so Ca_Avail and
    ''' Ca_Avail("key") both compile and call different getters.
    ''' </summary>
    Public ReadOnly Property Ca_Avail() As Hashtable
        Get
            ' ReadOnly only stops callers from assigning a new table to the property. The returned
            ' reference still lets them add, change or remove entries. Any such change is seen at
            ' once by Ca_Avail(X) and by other class code that reads _Ca_Avail.
            Return _Ca_Avail
        End Get
    End Property

    Public ReadOnly Property P_Avail() As Hashtable
        Get
            Return _P_Avail
        End Get
    End Property

    ''' <summary>
    ''' Enumerating the returned table gives DictionaryEntry items whose Value is still the raw
    ''' boxed object, so callers walking it must convert it themselves. A Hashtable does not define
    ''' the order of its entries, so code that lists keys should sort them if order matters.
    ''' </summary>
    Public ReadOnly Property Mg_Avail() As Hashtable
        Get
            Return _Mg_Avail
        End Get
    End Property

    Public ReadOnly Property K_Avail() As Hashtable
        Get
            Return _K_Avail
        End Get
    End Property

    Public ReadOnly Property S_Avail() As Hashtable
        Get
            Return _S_Avail
        End Get
    End Property

    Public ReadOnly Property Na_Avail() As Hashtable
        Get
            Return _Na_Avail
        End Get
    End Property

    Public ReadOnly Property Cl_Avail() As Hashtable
        Get
            Return _Cl_Avail
        End Get
    End Property

    Public ReadOnly Property Fe_Avail() As Hashtable
        Get
            Return _Fe_Avail
        End Get
    End Property

    Public ReadOnly Property Zn_Avail() As Hashtable
        Get
            Return _Zn_Avail
        End Get
    End Property

    Public ReadOnly Property Cu_Avail() As Hashtable
        Get
            Return _Cu_Avail
        End Get
    End Property

    Public ReadOnly Property Mn_Avail() As Hashtable
        Get
            Return _Mn_Avail
        End Get
    End Property

    Public ReadOnly Property Se_Avail() As Hashtable
        Get
            Return _Se_Avail
        End Get
    End Property

    Public ReadOnly Property Co_Avail() As Hashtable
        Get
            Return _Co_Avail
        End Get
    End Property

    Public ReadOnly Property I_Avail() As Hashtable
        Get
            Return _I_Avail
        End Get
    End Property

    Public ReadOnly Property VitA_Avail() As Hashtable
        Get
            Return _VitA_Avail
        End Get
    End Property

    Public ReadOnly Property VitD_Avail() As Hashtable
        Get
            Return _VitD_Avail
        End Get
    End Property

    ''' <summary>
    ''' If any of these table fields is Nothing when read, the parameterless getter returns Nothing.
    ''' The indexed getter then throws NullReferenceException, because it indexes the field directly
    ''' with no check.
    ''' </summary>
    Public ReadOnly Property VitE_Avail() As Hashtable
        Get
            Return _VitE_Avail
        End Get
    End Property

    ''' <summary>
    ''' The Total_Avail getters return a second set of stored totals, separate from the Total ones
    ''' above. No getter sums a per-key table into its Total_Avail, so keeping each Total_Avail in
    ''' line with its table is up to the code that writes both.
    ''' </summary>
    Public ReadOnly Property Ca_Total_Avail() As Single
        Get
            Return (_Ca_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property P_Total_Avail() As Single
        Get
            Return (_P_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Mg_Total_Avail() As Single
        Get
            Return (_Mg_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property K_Total_Avail() As Single
        Get
            Return (_K_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property S_Total_Avail() As Single
        Get
            Return (_S_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Na_Total_Avail() As Single
        Get
            Return (_Na_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Cl_Total_Avail() As Single
        Get
            Return (_Cl_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Fe_Total_Avail() As Single
        Get
            Return (Me._Fe_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Zn_Total_Avail() As Single
        Get
            Return (_Zn_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Cu_Total_Avail() As Single
        Get
            Return (_Cu_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Mn_Total_Avail() As Single
        Get
            Return (_Mn_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Se_Total_Avail() As Single
        Get
            Return (_Se_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property Co_Total_Avail() As Single
        Get
            Return (_Co_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property I_Total_Avail() As Single
        Get
            Return (_I_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property VitA_Total_Avail() As Single
        Get
            Return (_VitA_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property VitD_Total_Avail() As Single
        Get
            Return (_VitD_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property VitE_Total_Avail() As Single
        Get
            Return (_VitE_Total_Avail)
        End Get
    End Property

    ''' <summary>
    ''' The per_, ppm_ and KIU_kg_/IU_kg_ _Avail getters mirror the earlier scaled groups nutrient
    ''' for nutrient. Each scaled _Avail getter has exactly one unscaled partner: per_Ca_Total_Avail
    ''' pairs with Ca_Total_Avail, ppm_Fe_Total_Avail with Fe_Total_Avail, and so on.
    ''' </summary>
    Public ReadOnly Property per_Ca_Total_Avail() As Single
        Get
            Return (_per_Ca_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property per_P_Total_Avail() As Single
        Get
            Return (_per_P_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property per_Mg_Total_Avail() As Single
        Get
            Return (_per_Mg_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property per_K_Total_Avail() As Single
        Get
            Return (_per_K_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property per_S_Total_Avail() As Single
        Get
            Return (_per_S_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property per_Na_Total_Avail() As Single
        Get
            Return (_per_Na_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property per_Cl_Total_Avail() As Single
        Get
            Return (_per_Cl_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property ppm_Fe_Total_Avail() As Single
        Get
            Return (_ppm_Fe_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property ppm_Zn_Total_Avail() As Single
        Get
            Return (_ppm_Zn_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property ppm_Cu_Total_Avail() As Single
        Get
            Return (_ppm_Cu_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property ppm_Mn_Total_Avail() As Single
        Get
            Return (_ppm_Mn_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property ppm_Se_Total_Avail() As Single
        Get
            Return (_ppm_Se_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property ppm_Co_Total_Avail() As Single
        Get
            Return (_ppm_Co_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property ppm_I_Total_Avail() As Single
        Get
            Return (_ppm_I_Total_Avail)
        End Get
    End Property

    ''' <summary>
    ''' As with the vitamin totals above, VitA and VitD use the KIU_kg_ prefix here and VitE uses
    ''' IU_kg_.
    ''' </summary>
    Public ReadOnly Property KIU_kg_VitA_Total_Avail() As Single
        Get
            Return (_KIU_kg_VitA_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property KIU_kg_VitD_Total_Avail() As Single
        Get
            Return (_KIU_kg_VitD_Total_Avail)
        End Get
    End Property

    Public ReadOnly Property IU_kg_VitE_Total_Avail() As Single
        Get
            Return (_IU_kg_VitE_Total_Avail)
        End Get
    End Property

    ''' <summary>
    ''' The _NASEM family repeats the whole _Avail layout over its own fields: 17 indexed getters,
    ''' 17 table getters, 17 available totals and 17 scaled forms. Lookup, conversion, missing-key
    ''' and Nothing-key behaviour match the non-NASEM indexers exactly.
    ''' </summary>
    Public ReadOnly Property Ca_Avail_NASEM(X As String) As Single
        Get
            ' Lookups never fall back from _Ca_Avail_NASEM to _Ca_Avail. If _Ca_Avail_NASEM holds
            ' 0.5 under "A" but nothing under "B", Ca_Avail_NASEM("A") returns 0.5 and
            ' Ca_Avail_NASEM("B") returns 0, even when _Ca_Avail has an entry under "B".
            Return (_Ca_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property P_Avail_NASEM(X As String) As Single
        Get
            Return (_P_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Mg_Avail_NASEM(X As String) As Single
        Get
            Return (_Mg_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property K_Avail_NASEM(X As String) As Single
        Get
            Return (_K_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property S_Avail_NASEM(X As String) As Single
        Get
            Return (_S_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Na_Avail_NASEM(X As String) As Single
        Get
            Return (_Na_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Cl_Avail_NASEM(X As String) As Single
        Get
            Return (_Cl_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Fe_Avail_NASEM(X As String) As Single
        Get
            Return (Me._Fe_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Zn_Avail_NASEM(X As String) As Single
        Get
            Return (_Zn_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Cu_Avail_NASEM(X As String) As Single
        Get
            Return (_Cu_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Mn_Avail_NASEM(X As String) As Single
        Get
            Return (_Mn_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Se_Avail_NASEM(X As String) As Single
        Get
            Return (_Se_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property Co_Avail_NASEM(X As String) As Single
        Get
            Return (_Co_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property I_Avail_NASEM(X As String) As Single
        Get
            Return (_I_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property VitA_Avail_NASEM(X As String) As Single
        Get
            Return (_VitA_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property VitD_Avail_NASEM(X As String) As Single
        Get
            Return (_VitD_Avail_NASEM(X))
        End Get
    End Property

    Public ReadOnly Property VitE_Avail_NASEM(X As String) As Single
        Get
            Return (_VitE_Avail_NASEM(X))
        End Get
    End Property

    ''' <summary>
    ''' This returns the live _NASEM Hashtable, so a caller that edits it changes what
    ''' Ca_Avail_NASEM(X) returns next. The non-NASEM table is unaffected.
    ''' </summary>
    Public ReadOnly Property Ca_Avail_NASEM() As Hashtable
        Get
            Return _Ca_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property P_Avail_NASEM() As Hashtable
        Get
            Return _P_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Mg_Avail_NASEM() As Hashtable
        Get
            Return _Mg_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property K_Avail_NASEM() As Hashtable
        Get
            Return _K_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property S_Avail_NASEM() As Hashtable
        Get
            Return _S_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Na_Avail_NASEM() As Hashtable
        Get
            Return _Na_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Cl_Avail_NASEM() As Hashtable
        Get
            Return _Cl_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Fe_Avail_NASEM() As Hashtable
        Get
            Return _Fe_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Zn_Avail_NASEM() As Hashtable
        Get
            Return _Zn_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Cu_Avail_NASEM() As Hashtable
        Get
            Return _Cu_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Mn_Avail_NASEM() As Hashtable
        Get
            Return _Mn_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Se_Avail_NASEM() As Hashtable
        Get
            Return _Se_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property Co_Avail_NASEM() As Hashtable
        Get
            Return _Co_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property I_Avail_NASEM() As Hashtable
        Get
            Return _I_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property VitA_Avail_NASEM() As Hashtable
        Get
            Return _VitA_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property VitD_Avail_NASEM() As Hashtable
        Get
            Return _VitD_Avail_NASEM
        End Get
    End Property

    Public ReadOnly Property VitE_Avail_NASEM() As Hashtable
        Get
            Return _VitE_Avail_NASEM
        End Get
    End Property


    ''' <summary>
    ''' The _Total_Avail_NASEM getters return fields stored separately from both the _Total and
    ''' _Total_Avail fields. Comparing P_Total_Avail with P_Total_Avail_NASEM therefore compares two
    ''' separately stored results, and neither getter recomputes the other.
    ''' </summary>
    Public ReadOnly Property Ca_Total_Avail_NASEM() As Single
        Get
            Return (_Ca_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property P_Total_Avail_NASEM() As Single
        Get
            Return (_P_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Mg_Total_Avail_NASEM() As Single
        Get
            Return (_Mg_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property K_Total_Avail_NASEM() As Single
        Get
            Return (_K_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property S_Total_Avail_NASEM() As Single
        Get
            Return (_S_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Na_Total_Avail_NASEM() As Single
        Get
            Return (_Na_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Cl_Total_Avail_NASEM() As Single
        Get
            Return (_Cl_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Fe_Total_Avail_NASEM() As Single
        Get
            Return (Me._Fe_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Zn_Total_Avail_NASEM() As Single
        Get
            Return (_Zn_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Cu_Total_Avail_NASEM() As Single
        Get
            Return (_Cu_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Mn_Total_Avail_NASEM() As Single
        Get
            Return (_Mn_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Se_Total_Avail_NASEM() As Single
        Get
            Return (_Se_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property Co_Total_Avail_NASEM() As Single
        Get
            Return (_Co_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property I_Total_Avail_NASEM() As Single
        Get
            Return (_I_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property VitA_Total_Avail_NASEM() As Single
        Get
            Return (_VitA_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property VitD_Total_Avail_NASEM() As Single
        Get
            Return (_VitD_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property VitE_Total_Avail_NASEM() As Single
        Get
            Return (_VitE_Total_Avail_NASEM)
        End Get
    End Property

    ''' <summary>
    ''' The scaled _NASEM getters keep the same split as before: per_ for Ca to Cl, ppm_ for Fe to
    ''' I, and KIU_kg_ or IU_kg_ for the vitamins. Each is its own field, not derived from the
    ''' unscaled _NASEM total.
    ''' </summary>
    Public ReadOnly Property per_Ca_Total_Avail_NASEM() As Single
        Get
            Return (_per_Ca_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property per_P_Total_Avail_NASEM() As Single
        Get
            Return (_per_P_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property per_Mg_Total_Avail_NASEM() As Single
        Get
            Return (_per_Mg_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property per_K_Total_Avail_NASEM() As Single
        Get
            Return (_per_K_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property per_S_Total_Avail_NASEM() As Single
        Get
            Return (_per_S_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property per_Na_Total_Avail_NASEM() As Single
        Get
            Return (_per_Na_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property per_Cl_Total_Avail_NASEM() As Single
        Get
            Return (_per_Cl_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property ppm_Fe_Total_Avail_NASEM() As Single
        Get
            Return (_ppm_Fe_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property ppm_Zn_Total_Avail_NASEM() As Single
        Get
            Return (_ppm_Zn_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property ppm_Cu_Total_Avail_NASEM() As Single
        Get
            Return (_ppm_Cu_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property ppm_Mn_Total_Avail_NASEM() As Single
        Get
            Return (_ppm_Mn_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property ppm_Se_Total_Avail_NASEM() As Single
        Get
            Return (_ppm_Se_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property ppm_Co_Total_Avail_NASEM() As Single
        Get
            Return (_ppm_Co_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property ppm_I_Total_Avail_NASEM() As Single
        Get
            Return (_ppm_I_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property KIU_kg_VitA_Total_Avail_NASEM() As Single
        Get
            Return (_KIU_kg_VitA_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property KIU_kg_VitD_Total_Avail_NASEM() As Single
        Get
            Return (_KIU_kg_VitD_Total_Avail_NASEM)
        End Get
    End Property

    Public ReadOnly Property IU_kg_VitE_Total_Avail_NASEM() As Single
        Get
            Return (_IU_kg_VitE_Total_Avail_NASEM)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The additive totals from Monensin_Total to Flavor_Total, 14 in all, each have a matching
    ''' _DietConc getter below, in the same order. Like the nutrient getters, they only return
    ''' stored fields. None of them is indexed by key, so there is no per-key breakdown for
    ''' additives.
    ''' </summary>
    Public ReadOnly Property Monensin_Total() As Single
        Get
            Return (_Monensin_Total)
        End Get
    End Property

    Public ReadOnly Property Lasalocid_Total() As Single
        Get
            Return (_Lasalocid_Total)
        End Get
    End Property

    Public ReadOnly Property Decoquinate_Total() As Single
        Get
            Return (_Decoquinate_Total)
        End Get
    End Property

    Public ReadOnly Property Yeast_Total() As Single
        Get
            Return (_Yeast_Total)
        End Get
    End Property
    Public ReadOnly Property Beta_Agonist_Total() As Single
        Get
            Return (_Beta_Agonist_Total)
        End Get
    End Property

    Public ReadOnly Property Virginiamycin_Total() As Single
        Get
            Return (_Virginiamycin_Total)
        End Get
    End Property

    ''' <summary>
    ''' Aureomycin_Total and Chlortetracycline_Total have separate fields and separate getters. A
    ''' value recorded under one is not reflected in the other, so code that totals them must read
    ''' both.
    ''' </summary>
    Public ReadOnly Property Aureomycin_Total() As Single
        Get
            Return (_Aureomycin_Total)
        End Get
    End Property

    Public ReadOnly Property Chlortetracycline_Total() As Single
        Get
            Return (_Chlortetracycline_Total)
        End Get
    End Property

    Public ReadOnly Property Oxytetracycline_Total() As Single
        Get
            Return (_Oxytetracycline_Total)
        End Get
    End Property

    Public ReadOnly Property Salinomycin_Total() As Single
        Get
            Return (_Salinomycin_Total)
        End Get
    End Property

    Public ReadOnly Property Zinc_Bacitracin_Total() As Single
        Get
            Return (_Zinc_Bacitracin_Total)
        End Get
    End Property

    Public ReadOnly Property Enzymes_Total() As Single
        Get
            Return (_Enzymes_Total)
        End Get
    End Property

    Public ReadOnly Property Toxin_Binders_Total() As Single
        Get
            Return (_Toxin_Binders_Total)
        End Get
    End Property

    Public ReadOnly Property Flavor_Total() As Single
        Get
            Return (_Flavor_Total)
        End Get
    End Property

    ''' <summary>
    ''' Each _DietConc getter returns a field stored apart from its _Total partner, and neither is
    ''' computed from the other here. A _DietConc value only agrees with its _Total after the code
    ''' that sets both has run.
    ''' </summary>
    Public ReadOnly Property Monensin_DietConc() As Single
        Get
            Return (_Monensin_DietConc)
        End Get
    End Property

    Public ReadOnly Property Lasalocid_DietConc() As Single
        Get
            Return (_Lasalocid_DietConc)
        End Get
    End Property

    Public ReadOnly Property Decoquinate_DietConc() As Single
        Get
            Return (_Decoquinate_DietConc)
        End Get
    End Property

    Public ReadOnly Property Yeast_DietConc() As Single
        Get
            Return (_Yeast_DietConc)
        End Get
    End Property

    Public ReadOnly Property Beta_Agonist_DietConc() As Single
        Get
            Return (_Beta_Agonist_DietConc)
        End Get
    End Property

    Public ReadOnly Property Virginiamycin_DietConc() As Single
        Get
            Return (_Virginiamycin_DietConc)
        End Get
    End Property

    Public ReadOnly Property Aureomycin_DietConc() As Single
        Get
            Return (_Aureomycin_DietConc)
        End Get
    End Property

    Public ReadOnly Property Chlortetracycline_DietConc() As Single
        Get
            Return (_Chlortetracycline_DietConc)
        End Get
    End Property

    Public ReadOnly Property Oxytetracycline_DietConc() As Single
        Get
            Return (_Oxytetracycline_DietConc)
        End Get
    End Property

    Public ReadOnly Property Salinomycin_DietConc() As Single
        Get
            Return (_Salinomycin_DietConc)
        End Get
    End Property

    Public ReadOnly Property Zinc_Bacitracin_DietConc() As Single
        Get
            Return (_Zinc_Bacitracin_DietConc)
        End Get
    End Property

    Public ReadOnly Property Enzymes_DietConc() As Single
        Get
            Return (_Enzymes_DietConc)
        End Get
    End Property

    Public ReadOnly Property Toxin_Binders_DietConc() As Single
        Get
            Return (_Toxin_Binders_DietConc)
        End Get
    End Property

    Public ReadOnly Property Flavor_DietConc() As Single
        Get
            Return (_Flavor_DietConc)
        End Get
    End Property
    ''' <summary>
    ''' The Niacin, Biotin, Choline and Chromium totals, followed by the six Org_ totals, extend the
    ''' additive list but do not follow its one-to-one pairing. Only Chromium has a _DietConc
    ''' getter, and only Niacin, Biotin and Choline have per_ getters.
    ''' </summary>
    Public ReadOnly Property Niacin_Total() As Single
        Get
            Return (_Niacin_Total)
        End Get
    End Property
    Public ReadOnly Property Biotin_Total() As Single
        Get
            Return (_Biotin_Total)
        End Get
    End Property
    Public ReadOnly Property Choline_Total() As Single
        Get
            Return (_Choline_Total)
        End Get
    End Property
    Public ReadOnly Property Chromium_Total() As Single
        Get
            Return (_Chromium_Total)
        End Get
    End Property

    ''' <summary>
    ''' The Org_ totals cover Chromium, Zinc, Copper, Manganese, Selenium and Cobalt. They are
    ''' stored apart from Zn_Total, Cu_Total and the other element totals above. No getter adds an
    ''' Org_ amount into an element total or subtracts it out.
    ''' </summary>
    Public ReadOnly Property Org_Chromium_Total() As Single
        Get
            Return (_Org_Chromium_Total)
        End Get
    End Property
    Public ReadOnly Property Org_Zinc_Total() As Single
        Get
            Return (_Org_Zinc_Total)
        End Get
    End Property
    Public ReadOnly Property Org_Copper_Total() As Single
        Get
            Return (_Org_Copper_Total)
        End Get
    End Property

    Public ReadOnly Property Org_Manganese_Total() As Single
        Get
            Return (_Org_Manganese_Total)
        End Get
    End Property
    Public ReadOnly Property Org_Selenium_Total() As Single
        Get
            Return (_Org_Selenium_Total)
        End Get
    End Property

    Public ReadOnly Property Org_Cobalt_Total() As Single
        Get
            Return (_Org_Cobalt_Total)
        End Get
    End Property
    ''' <summary>
    ''' per_Niacin_Total, per_Biotin_Total and per_Choline_Total keep the _Total suffix, while the
    ''' per_Org_ getters below drop it. Callers must use each spelling as declared.
    ''' </summary>
    Public ReadOnly Property per_Niacin_Total() As Single
        Get
            Return (_per_Niacin_Total)
        End Get
    End Property
    Public ReadOnly Property per_Biotin_Total() As Single
        Get
            Return (_per_Biotin_Total)
        End Get
    End Property
    Public ReadOnly Property per_Choline_Total() As Single
        Get
            Return (_per_Choline_Total)
        End Get
    End Property
    ''' <summary>
    ''' Chromium_DietConc is the only _DietConc getter for this later group. It reads a field
    ''' separate from Chromium_Total, so the two can disagree until both have been set.
    ''' </summary>
    Public ReadOnly Property Chromium_DietConc() As Single
        Get
            Return (_Chromium_DietConc)
        End Get
    End Property
    ''' <summary>
    ''' The six per_Org_ getters pair one-to-one with the Org_ totals, from per_Org_Chromium with
    ''' Org_Chromium_Total through per_Org_Cobalt with Org_Cobalt_Total. Like every getter here,
    ''' they hold no logic, so any relation between a per_Org_ value and its Org_ total is fixed
    ''' where the fields are written.
    ''' </summary>
    Public ReadOnly Property per_Org_Chromium() As Single
        Get
            Return (_per_Org_Chromium)
        End Get
    End Property
    Public ReadOnly Property per_Org_Zinc() As Single
        Get
            Return (_per_Org_Zinc)
        End Get
    End Property
    Public ReadOnly Property per_Org_Copper() As Single
        Get
            Return (_per_Org_Copper)
        End Get
    End Property
    Public ReadOnly Property per_Org_Manganese() As Single
        Get
            Return (_per_Org_Manganese)
        End Get
    End Property
    Public ReadOnly Property per_Org_Selenium() As Single
        Get
            Return (_per_Org_Selenium)
        End Get
    End Property
    Public ReadOnly Property per_Org_Cobalt() As Single
        Get
            Return (_per_Org_Cobalt)
        End Get
    End Property

End Class
