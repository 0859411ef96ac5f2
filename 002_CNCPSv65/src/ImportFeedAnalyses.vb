Option Strict Off
Option Explicit On

''' <summary>
''' Turns a lab feed analysis XML file into a FeedAnalyses result. The result holds the lab name,
''' the account number and one FeedAnalysis per Feed element, each with farm name, identifier,
''' sample ID, sample date and a list of component code/value pairs. ImportFeedData walks the file
''' once with a forward-only reader, carrying the last element name in Tag until that element's text
''' arrives. The three lookup functions work on the same component codes: GetLabelFromTag and
''' GetFeedVarNameFromTag turn a code into a display label with units, and GetFeedValFromTag reads
''' the matching property of a feed stored in CNCPS_Main.Farm.Feeds. Price labels and values read
''' CNCPS_Main.Settings each time they are called.
''' </summary>
Module ImportFeedAnalyses

    ''' <summary>
    ''' Reads FileName node by node, in three moves. An element start records its name in Tag. The
    ''' text node that follows is routed by Tag to a header field, a feed field or the current
    ''' feed's component list. A Feed end tag appends the finished feed to Analyses. Returns Nothing
    ''' when a Document node carries a value other than the root name; otherwise it returns the
    ''' structure filled during the loop. Values are kept as the raw strings the reader gives, typed
    ''' Object, and nothing is parsed into numbers here.
    ''' </summary>
    Public Function ImportFeedData(ByVal FileName As String) As FeedAnalyses
        Dim XMLReaderSettings As System.Xml.XmlReaderSettings = New System.Xml.XmlReaderSettings
        Dim xmlReader As System.Xml.XmlTextReader = Nothing
        ' Val holds one component code/value pair. Val2 is the feed being built, and it lives
        ' across many loop passes, from its Feed start tag to its Feed end tag.
        Dim Val As FdImportVal
        Dim Val2 As FeedAnalysis
        Dim Msg As String
        Dim Tag As String
        ' Tag is the pending target name. It is set on an element start, read on the next text
        ' node, and then cleared so that each element's text is consumed once.
        Dim value As Object
        Val2 = Nothing
        ' ImportFeedData is the function's own return variable; the fields set on it inside the
        ' loop make up the returned result once the loop ends.
        ImportFeedData = Nothing
        Msg = ""
        Tag = ""
        value = Nothing
        'Create Instance of XML Reader
        Try
            xmlReader = New System.Xml.XmlTextReader(FileName)
            ' With no resolver, the reader will not fetch external resources such as a DTD that
            ' the file refers to.
            xmlReader.XmlResolver = Nothing
        Catch ex As Exception
        End Try
        'Read FeedAnalyses  
        ImportFeedData.Analyses = New ArrayList
        ' Read advances one node at a time in document order and returns False at end of file,
        ' which ends the loop. Whitespace between elements arrives as its own node type, which no
        ' Case below handles, so it is skipped.
        Try
        Do While (xmlReader.Read())
            Select Case xmlReader.NodeType
                Case Xml.XmlNodeType.Document
                    ' When a Document node is read and its value is not the root name, the whole
                    ' import returns Nothing and anything gathered so far is discarded.
                    If Not xmlReader.Value = "AMTS_Cattle_Feeds" Then
                        Return Nothing
                    End If
                Case Xml.XmlNodeType.Element
                    ' <<< Header Info >>>
                    If Not xmlReader.Name = "AMTS_Cattle_Feeds" Then
                        ' LabName and AcctNum get spaced Tag strings, so the text branch can tell
                        ' these header fields apart from feed components, whose Tags are the bare
                        ' element names.
                        If xmlReader.Name = "LabName" Then
                            Tag = "Lab Name"
                        ElseIf xmlReader.Name = "AcctNum" Then
                            Tag = "Account Number"
                            ' <<< Start New Feed Analysis >>>
                        ElseIf xmlReader.Name = "Feed" Then
                            ' A Feed start tag resets the feed being built to an empty farm name
                            ' and identifier and a fresh Vals list, so components of the previous
                            ' feed cannot carry over. Tag is left untouched here.
                            Val2 = Nothing
                            Val2.FarmName = ""
                            Val2.Identifier = ""
                            Val2.Vals = New ArrayList
                        Else
                            ' Every other element name is kept as is. For example, <CP> gives Tag
                            ' "CP", which later becomes the Component code passed to the lookup
                            ' functions below.
                            Tag = xmlReader.Name
                        End If
                    End If
                Case Xml.XmlNodeType.EndElement
                    ' Only the Feed end tag matters here: it adds the feed built since its start
                    ' tag to Analyses. Other end tags are ignored, so if an element had no text,
                    ' its Tag stays set until the next element start replaces it.
                    If xmlReader.Name = "Feed" Then
                        ImportFeedData.Analyses.Add(Val2)
                    End If
                ' A text node carries an element's content. One text node per element is expected,
                ' because Tag is cleared right after it is used.
                Case Xml.XmlNodeType.Text
                    value = xmlReader.Value
                    ' Routing by Tag: header fields go on the result; farm name, identifier,
                    ' sample ID and sample date go on the current feed; everything else becomes a
                    ' component entry.
                    Select Case Tag
                        Case "Lab Name"
                            ' A repeated LabName or AcctNum element overwrites the earlier value,
                            ' so the last one in the file wins.
                            ImportFeedData.LabName = CStr(value)
                        Case "Account Number"
                            ImportFeedData.AcctNum = CStr(value)
                        Case "Farm Name", "FarmName"
                            Val2.FarmName = CStr(value)
                        Case "Identifier"
                            Val2.Identifier = CStr(value)
                        ' Sample ID and sample date are stored on the feed itself, so they never
                        ' show up in Vals as components.
                        Case "Sample_ID"
                            Val2.SampleID = CStr(value)
                        Case "Sample_Date"
                            Val2.SampleDate = CStr(value)

                        ' Any other tag, including a code the lookup functions do not know, is
                        ' stored as a code/value pair. For example, <CP>18.5</CP> gives Component
                        ' "CP" and Value "18.5" as a string.
                        Case Else
                            Val = Nothing
                            Val.Component = Tag
                            Val.Value = value
                            ' A component is kept only once the feed has a farm name or an
                            ' identifier, so those elements must come before the component
                            ' elements inside Feed. If <CP> comes ahead of both <FarmName> and
                            ' <Identifier>, the CP value is dropped.
                            If (Val2.FarmName <> "") Or (Val2.Identifier <> "") Then
                                Val2.Vals.Add(Val)
                            End If
                    End Select
                    ' Clearing Tag means a second text node in the same element falls into Case
                    ' Else with an empty Component, and is still stored if the feed has a farm
                    ' name or identifier.
                    Tag = ""
            End Select
        Loop
        Finally
        'Close XMLReader
        If xmlReader IsNot Nothing Then xmlReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Maps a component code to a display label with its units in brackets. Unknown codes come back
    ''' unchanged, so the caller always gets some text to show. Several sample date spellings share
    ''' one label. A label passed in also comes back as itself, either through Case Else or through
    ''' alias entries such as "aNDF (%DM)" and "Prt-A1 kd (%/hr)".
    ''' </summary>
    Function GetLabelFromTag(ByVal Tag As String) As String
        Select Case Tag
            Case "Date", "Sample Date", "SampleDate", "Sample_Date"
                Return "Sample Date"
            Case "Sample_ID"
                Return "Sample ID"
            Case "FeedType"
                Return "Feed Type"
            Case "UnitPrice"
                ' The price unit follows the Metric setting at the time of the call. With Metric
                ' on and currency units "$", the label is "Base Price ($/MT)"; otherwise it is
                ' "Base Price ($/ton)".
                If CNCPS_Main.Settings.Metric = True Then
                    Return "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)"
                Else
                    Return "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/ton)"
                End If
            Case "DM"
                Return "DM (%)"
            Case "Conc"
                Return "Conc (%DM)"
            Case "Forage"
                Return "Forage (%DM)"
            Case "CP"
                Return "CP (%DM)"
            Case "SP"
                Return "SP (%CP)"
            Case "NPN"
                ' The NPN code is labelled as ammonia in crude protein equivalent, as a share of
                ' SP.
                Return "Ammonia (CPE, %SP)"
            Case "ADIP"
                Return "ADIP (%CP)"
            Case "NDIP"
                Return "NDIP (%CP)"
            Case "ADIP_DM"
                Return "ADIP (%DM)"
            Case "NDIP_DM"
                Return "NDIP (%DM)"
            Case "NFC"
                Return "NFC (%DM)"
            Case "Acetic"
                Return "Acetic (%DM)"
            Case "Propionic"
                Return "Propionic (%DM)"
            Case "Butyric"
                Return "Butyric (%DM)"
            Case "Lactic"
                Return "Lactic (%DM)"
            Case "OtherOas"
                Return "Other Oas (%DM)"
            Case "Sugar"
                Return "Sugar (%DM)"
            Case "Starch"
                Return "Starch (%DM)"
            Case "SolFiber"
                Return "Sol. Fiber (%DM)"
            Case "ADF"
                Return "ADF (%DM)"
            ' NDF and both full aNDF label spellings give the same aNDFom label, so files using
            ' any of them show one row name.
            Case "NDF", "aNDF (%DM)", "aNDFom (%DM)"
                Return "aNDFom (%DM)"
            Case "pef"
                Return "pef (%)"
            Case "Lignin"
                ' Lignin is a share of NDF, unlike most fibre entries, which are shares of DM.
                ' This function has no Lignin_DM entry, so that code falls to Case Else and is
                ' shown as the raw code.
                Return "Lignin (%NDF)"
            Case "Ash"
                Return "Ash (%DM)"
            ' Amino acid labels here use upper case, e.g. "MET (%CP)", while GetFeedVarNameFromTag
            ' gives "Met (%CP)" for the same code. String comparisons against one function's
            ' labels will not match the other's.
            Case "Met"
                Return "MET (%CP)"
            Case "Lys"
                Return "LYS (%CP)"
            Case "Arg"
                Return "ARG (%CP)"
            Case "Thr"
                Return "THR (%CP)"
            Case "Leu"
                Return "LEU (%CP)"
            Case "Ile"
                Return "ILE (%CP)"
            Case "Val"
                Return "VAL (%CP)"
            Case "His"
                Return "HIS (%CP)"
            Case "Phe"
                Return "PHE (%CP)"
            Case "Trp"
                Return "TRP (%CP)"
            Case "Leu_DM"
                Return "LEU (%DM)"
            Case "Ile_DM"
                Return "ILE (%DM)"
            Case "Val_DM"
                Return "VAL (%DM)"
            ' EE is labelled "Fat (%DM)" here and "Ether Extract (%DM)" in GetFeedVarNameFromTag.
            Case "EE"
                Return "Fat (%DM)"
            Case "TFA_EE"
                Return "TFA (%EE)"
            Case "TFA_DM"
                Return "TFA (%DM)"
            Case "Glycerol"
                Return "Glycerol (%DM)"
            Case "Pigment"
                Return "Pigment (%DM)"
            Case "C12_0"
                Return "C12:0 (%TFA)"
            Case "C14_0"
                Return "C14:0 (%TFA)"
            Case "C16_0"
                Return "C16:0 (%TFA)"
            Case "C16_1"
                Return "C16:1 (%TFA)"
            Case "C18_0"
                Return "C18:0 (%TFA)"
            ' Trans and cis C18:1 are shortened to T and C in these labels, e.g. "C18:1T (%TFA)".
            ' The ID entries below and GetFeedVarNameFromTag spell them out.
            Case "C18_1_Trans"
                Return "C18:1T (%TFA)"
            Case "C18_1_Cis"
                Return "C18:1C (%TFA)"
            Case "C18_2"
                Return "C18:2 (%TFA)"
            Case "C18_3"
                Return "C18:3 (%TFA)"
            Case "OtherLipid"
                Return "Other Lipids (%TFA)"
            Case "Ca"
                Return "Ca (%DM)"
            Case "P"
                Return "P (%DM)"
            Case "Mg"
                Return "Mg (%DM)"
            Case "K"
                Return "K (%DM)"
            Case "S"
                Return "S (%DM)"
            Case "Na"
                Return "Na (%DM)"
            Case "Cl"
                Return "Cl (%DM)"
            Case "Fe"
                Return "Fe (ppm)"
            Case "Zn"
                Return "Zn (ppm)"
            Case "Cu"
                Return "Cu (ppm)"
            Case "Mn"
                Return "Mn (ppm)"
            Case "Se"
                Return "Se (ppm)"
            Case "Co"
                Return "Co (ppm)"
            Case "I"
                Return "I (ppm)"
            ' Vitamin A and D labels are in thousands of IU per kg; vitamin E is in IU per kg.
            Case "VitA"
                Return "Vitamin A (KIU/kg)"
            Case "VitD"
                Return "Vitamin D (KIU/kg)"
            Case "VitE"
                Return "Vitamin E (IU/kg)"
            ' The kd entries are rates in percent per hour for each carbohydrate pool; their ID
            ' counterparts further down are shares of DM.
            Case "CHO_A1_kd"
                Return "CHO-A1 kd (%/hr)"
            Case "CHO_A2_kd"
                Return "CHO-A2 kd (%/hr)"
            Case "CHO_A3_kd"
                Return "CHO-A3 kd (%/hr)"
            Case "CHO_A4_kd"
                Return "CHO-A4 kd (%/hr)"
            Case "CHO_B1_kd"
                Return "CHO-B1 kd (%/hr)"
            Case "CHO_B2_kd"
                Return "CHO-B2 kd (%/hr)"
            Case "CHO_B3_kd"
                Return "CHO-B3 kd (%/hr)"
            Case "CHO_C_kd"
                Return "CHO-C kd (%/hr)"
            ' Protein rate codes here use the Prt_ prefix and also accept their own label.
            ' GetFeedValFromTag matches Prot_ codes instead, so a Prt_ code read from a file gets
            ' a label here but Nothing from GetFeedValFromTag.
            Case "Prt_A_kd", "Prt-A1 kd (%/hr)"
                Return "Prt-A1 kd (%/hr)"
            ' Labels are shifted one step from the code: Prt_A shows as Prt-A1, Prt_B1 as Prt-A2,
            ' Prt_B2 as Prt-B1 and Prt_B3 as Prt-B2. The same shift is used for the ID codes below
            ' and in GetFeedVarNameFromTag.
            Case "Prt_B1_kd"
                Return "Prt-A2 kd (%/hr)"
            Case "Prt_B2_kd"
                Return "Prt-B1 kd (%/hr)"
            Case "Prt_B3_kd"
                Return "Prt-B2 kd (%/hr)"
            Case "Prt_C_kd"
                Return "Prt-C kd (%/hr)"
            Case "LipolysisRate"
                Return "Lipolysis Rate (%/hr)"
            Case "AdjFactor"
                Return "Adjustment Factor"

            ' All ID entries are shares of DM, including the fatty acid ones, whose plain forms
            ' above are shares of TFA.
            Case "CHO_A1_ID"
                Return "CHO-A1 ID (%DM)"
            Case "CHO_A2_ID"
                Return "CHO-A2 ID (%DM)"
            Case "CHO_A3_ID"
                Return "CHO-A3 ID (%DM)"
            Case "CHO_A4_ID"
                Return "CHO-A4 ID (%DM)"
            Case "CHO_B1_ID"
                Return "CHO-B1 ID (%DM)"
            Case "CHO_B2_ID"
                Return "CHO-B2 ID (%DM)"
            Case "CHO_B3_ID"
                Return "CHO-B3 ID (%DM)"
            Case "CHO_C_ID"
                Return "CHO-C ID (%DM)"
            Case "Prt_A_ID"
                Return "Prt-A1 ID (%DM)"
            Case "Prt_B1_ID"
                Return "Prt-A2 ID (%DM)"
            Case "Prt_B2_ID"
                Return "Prt-B1 ID (%DM)"
            Case "Prt_B3_ID"
                Return "Prt-B2 ID (%DM)"
            Case "Prt_C_ID"
                Return "Prt-C ID (%DM)"
            Case "Fat_ID"
                Return "Fat ID (%DM)"
            ' Only this function has an Ash_ID entry; GetFeedVarNameFromTag has none and returns
            ' an empty string for that code.
            Case "Ash_ID"
                Return "Ash ID (%DM)"
            Case "C12_0_ID"
                Return "C12:0 ID (%DM)"
            Case "C14_0_ID"
                Return "C14:0 ID (%DM)"
            Case "C16_0_ID"
                Return "C16:0 ID (%DM)"
            Case "C16_1_ID"
                Return "C16:1 ID (%DM)"
            Case "C18_0_ID"
                Return "C18:0 ID (%DM)"
            Case "C18_1_Trans_ID"
                Return "C18:1 Trans ID (%DM)"
            Case "C18_1_Cis_ID"
                Return "C18:1 Cis ID (%DM)"
            Case "C18_2_ID"
                Return "C18:2 ID (%DM)"
            Case "C18_3_ID"
                Return "C18:3 ID (%DM)"
            Case "OtherLipid_ID"
                Return "Other Lipid ID (%DM)"

            ' Bioavailability labels use g/g for every mineral and vitamin alike.
            Case "Ca_BioAvail"
                Return "Ca Bioavailability (g/g)"
            Case "P_BioAvail"
                Return "P Bioavailability (g/g)"
            Case "Mg_BioAvail"
                Return "Mg Bioavailability (g/g)"
            Case "K_BioAvail"
                Return "K Bioavailability (g/g)"
            Case "S_BioAvail"
                Return "S Bioavailability (g/g)"
            Case "Na_BioAvail"
                Return "Na Bioavailability (g/g)"
            Case "Cl_BioAvail"
                Return "Cl Bioavailability (g/g)"
            Case "Fe_BioAvail"
                Return "Fe Bioavailability (g/g)"
            Case "Zn_BioAvail"
                Return "Zn Bioavailability (g/g)"
            Case "Cu_BioAvail"
                Return "Cu Bioavailability (g/g)"
            Case "Mn_BioAvail"
                Return "Mn Bioavailability (g/g)"
            Case "Se_BioAvail"
                Return "Se Bioavailability (g/g)"
            Case "Co_BioAvail"
                Return "Co Bioavailability (g/g)"
            Case "I_BioAvail"
                Return "I Bioavailability (g/g)"
            Case "VitA_BioAvail"
                Return "VitA Bioavailability (g/g)"
            Case "VitD_BioAvail"
                Return "VitD Bioavailability (g/g)"
            Case "VitE_BioAvail"
                Return "VitE Bioavailability (g/g)"

            ' Additive codes are mostly rewritten with spaces, but Beta_Agonist keeps its
            ' underscore in this function's label.
            Case "Monensin"
                Return "Monensin (ppm)"
            Case "Lasalocid"
                Return "Lasalocid (ppm)"
            Case "Decoquinate"
                Return "Decoquinate (ppm)"
            Case "Yeast"
                Return "Yeast (cfu/kg)"
            Case "Beta_Agonist"
                Return "Beta_Agonist (ppm)"
            Case "Virginiamycin"
                Return "Virginiamycin (ppm)"
            Case "Aureomycin"
                Return "Aureomycin (ppm)"
            Case "Chlortetracycline"
                Return "Chlortetracycline (ppm)"
            Case "Oxytetracycline"
                Return "Oxytetracycline (ppm)"
            Case "Salinomycin"
                Return "Salinomycin (ppm)"
            Case "Zinc_Bacitracin"
                Return "Zinc Bacitracin (ppm)"
            Case "Niacin"
                Return "Niacin (%DM)"
            Case "Biotin"
                Return "Biotin (%DM)"
            Case "Choline"
                Return "Choline (%DM)"
            Case "Chromium"
                Return "Chromium (%DM)"
            Case "Org_Chromium"
                ' Organic mineral fractions are shares of the named mineral, spelled in full here,
                ' e.g. "Organic Zinc (%Zinc)"; GetFeedVarNameFromTag uses element symbols instead.
                Return "Organic Chromium (%Chromium)"
            Case "Org_Zinc"
                Return "Organic Zinc (%Zinc)"
            Case "Org_Copper"
                Return "Organic Copper (%Copper)"
            Case "Org_Manganese"
                Return "Organic Manganese (%Manganese)"
            Case "Org_Selenium"
                Return "Organic Selenium (%Selenium)"
            Case "Org_Cobalt"
                Return "Organic Cobalt (%Cobalt)"
            Case "Enzymes"
                Return "Enzymes (act/kg)"
            Case "Toxin_Binders"
                Return "Toxin Binders (act/kg)"
            Case "Flavor"
                Return "Flavor (%DM)"
            ' DCAD labels are keyed on the Inputted_ prefixed codes here, while GetFeedValFromTag
            ' and GetFeedVarNameFromTag key on DCAD1 and DCAD2.
            Case "Inputted_DCAD1"
                Return "Inputted DCAD1 (meq/kg)"
            Case "Inputted_DCAD2"
                Return "Inputted DCAD2 (meq/kg)"

            ' Any code not listed is returned as is, so an empty Tag gives an empty label.
            Case Else
                Return Tag
        End Select
    End Function
    ''' <summary>
    ''' Returns the current value of a component for the feed stored under FeedID in
    ''' CNCPS_Main.Farm.Feeds. It returns Nothing when there is no such feed, when the stored item
    ''' is not a clsFeed, or when the code has no matching property. Results are typed Object, so
    ''' each carries whatever type its property has. Sample ID and sample date codes are not handled
    ''' and give Nothing.
    ''' </summary>
    Function GetFeedValFromTag(ByVal FeedID As String, ByVal Tag As String) As Object
        ' The collection is indexed once for the Nothing test and again for the type test. The
        ' empty clsFeed branch lets a matching feed fall through to the lookup below.
        If CNCPS_Main.Farm.Feeds(FeedID) Is Nothing Then
            Return Nothing
        ElseIf TypeOf CNCPS_Main.Farm.Feeds(FeedID) Is CNCPS_Class_Library.clsFeed Then
        Else
            Return Nothing
        End If
        ' The feed is fetched a third time and cast; after the checks above, only a clsFeed
        ' reaches this cast.
        With CType(CNCPS_Main.Farm.Feeds(FeedID), CNCPS_Class_Library.clsFeed)
            Select Case Tag
                Case "FeedType"
                    Return .FeedType
                Case "UnitPrice"
                    ' Unit price is the only value passed through a conversion, DisplayPerTon
                    ' applied to BasePrice, so it can differ from the stored number. Every other
                    ' case returns the property as stored.
                    Return DisplayPerTon(.BasePrice)
                Case "DM"
                    Return .DM
                Case "Conc"
                    Return .Conc
                Case "Forage"
                    Return .Forage
                Case "CP"
                    Return .CP
                Case "SP"
                    Return .SP
                Case "NPN"
                    Return .NPN
                Case "ADIP"
                    Return .ADIP
                Case "NDIP"
                    Return .NDIP
                Case "ADIP_DM"
                    Return .ADIP_DM
                Case "NDIP_DM"
                    Return .NDIP_DM
                Case "NFC"
                    Return .NFC
                Case "Acetic"
                    Return .Acetic
                Case "Propionic"
                    Return .Propionic
                Case "Butyric"
                    Return .Butyric
                Case "Lactic"
                    Return .Lactic
                Case "OtherOas"
                    Return .OtherOas
                Case "Sugar"
                    Return .Sugar
                Case "Starch"
                    Return .Starch
                Case "SolFiber"
                    Return .SolFiber
                Case "ADF"
                    Return .ADF
                Case "NDF"
                    Return .NDF
                ' The file code pef reads the peNDF property. The DM-based amino acid codes
                ' further down likewise read the full-name properties Leucine, Isoleucine and
                ' Valine.
                Case "pef"
                    Return .peNDF
                Case "Lignin"
                    Return .Lignin
                Case "Ash"
                    Return .Ash
                Case "Met"
                    Return .Met
                Case "Lys"
                    Return .Lys
                Case "Arg"
                    Return .Arg
                Case "Thr"
                    Return .Thr
                Case "Leu"
                    Return .Leu
                Case "Ile"
                    Return .Ile
                Case "Val"
                    Return .Val
                Case "His"
                    Return .His
                Case "Phe"
                    Return .Phe
                Case "Trp"
                    Return .Trp
                Case "Leu_DM"
                    Return .Leucine
                Case "Ile_DM"
                    Return .Isoleucine
                Case "Val_DM"
                    Return .Valine
                Case "EE"
                    Return .EE
                Case "TFA_EE"
                    Return .TFA_EE
                Case "TFA_DM"
                    Return .TFA_DM
                Case "Glycerol"
                    Return .Glycerol
                Case "Pigment"
                    Return .Pigment
                Case "C12_0"
                    Return .C12_0
                Case "C14_0"
                    Return .C14_0
                Case "C16_0"
                    Return .C16_0
                Case "C16_1"
                    Return .C16_1
                Case "C18_0"
                    Return .C18_0
                Case "C18_1_Trans"
                    Return .C18_1_Trans
                Case "C18_1_Cis"
                    Return .C18_1_Cis
                Case "C18_2"
                    Return .C18_2
                Case "C18_3"
                    Return .C18_3
                Case "OtherLipid"
                    Return .OtherLipid
                Case "Ca"
                    Return .Ca
                Case "P"
                    Return .P
                Case "Mg"
                    Return .Mg
                Case "K"
                    Return .K
                Case "S"
                    Return .S
                Case "Na"
                    Return .Na
                Case "Cl"
                    Return .Cl
                Case "Fe"
                    Return .Fe
                Case "Zn"
                    Return .Zn
                Case "Cu"
                    Return .Cu
                Case "Mn"
                    Return .Mn
                Case "Se"
                    Return .Se
                Case "Co"
                    Return .Co
                Case "I"
                    Return .I
                Case "VitA"
                    Return .VitA
                Case "VitD"
                    Return .VitD
                Case "VitE"
                    Return .VitE
                Case "CHO_A1_kd"
                    Return .CHO_A1_kd
                Case "CHO_A2_kd"
                    Return .CHO_A2_kd
                Case "CHO_A3_kd"
                    Return .CHO_A3_kd
                Case "CHO_A4_kd"
                    Return .CHO_A4_kd
                Case "CHO_B1_kd"
                    Return .CHO_B1_kd
                Case "CHO_B2_kd"
                    Return .CHO_B2_kd
                Case "CHO_B3_kd"
                    Return .CHO_B3_kd
                Case "CHO_C_kd"
                    Return .CHO_C_kd
                ' Protein rate and ID codes here use the Prot_ prefix with pools A, B1, B2, B3 and
                ' C; Prt_ spellings fall to Case Else and give Nothing.
                Case "Prot_A_kd"
                    Return .Prot_A_kd
                Case "Prot_B1_kd"
                    Return .Prot_B1_kd
                Case "Prot_B2_kd"
                    Return .Prot_B2_kd
                Case "Prot_B3_kd"
                    Return .Prot_B3_kd
                Case "Prot_C_kd"
                    Return .Prot_C_kd
                Case "LipolysisRate"
                    Return .LipolysisRate
                Case "AdjFactor"
                    Return .AdjFactor

                Case "CHO_A1_ID"
                    Return .CHO_A1_ID
                Case "CHO_A2_ID"
                    Return .CHO_A2_ID
                Case "CHO_A3_ID"
                    Return .CHO_A3_ID
                Case "CHO_A4_ID"
                    Return .CHO_A4_ID
                Case "CHO_B1_ID"
                    Return .CHO_B1_ID
                Case "CHO_B2_ID"
                    Return .CHO_B2_ID
                Case "CHO_B3_ID"
                    Return .CHO_B3_ID
                Case "CHO_C_ID"
                    Return .CHO_C_ID
                Case "Prot_A_ID"
                    Return .Prot_A_ID
                Case "Prot_B1_ID"
                    Return .Prot_B1_ID
                Case "Prot_B2_ID"
                    Return .Prot_B2_ID
                Case "Prot_B3_ID"
                    Return .Prot_B3_ID
                Case "Prot_C_ID"
                    Return .Prot_C_ID
                Case "Fat_ID"
                    Return .Fat_ID
                Case "Ash_ID"
                    Return .Ash_ID
                Case "C12_0_ID"
                    Return .C12_0_ID
                Case "C14_0_ID"
                    Return .C14_0_ID
                Case "C16_0_ID"
                    Return .C16_0_ID
                Case "C16_1_ID"
                    Return .C16_1_ID
                Case "C18_0_ID"
                    Return .C18_0_ID
                Case "C18_1_Trans_ID"
                    Return .C18_1_Trans_ID
                Case "C18_1_Cis_ID"
                    Return .C18_1_Cis_ID
                Case "C18_2_ID"
                    Return .C18_2_ID
                Case "C18_3_ID"
                    Return .C18_3_ID
                Case "OtherLipid_ID"
                    Return .OtherLipid_ID

                Case "Ca_BioAvail"
                    Return .Ca_BioAvail
                Case "P_BioAvail"
                    Return .P_BioAvail
                Case "Mg_BioAvail"
                    Return .Mg_BioAvail
                Case "K_BioAvail"
                    Return .K_BioAvail
                Case "S_BioAvail"
                    Return .S_BioAvail
                Case "Na_BioAvail"
                    Return .Na_BioAvail
                Case "Cl_BioAvail"
                    Return .Cl_BioAvail
                Case "Fe_BioAvail"
                    Return .Fe_BioAvail
                Case "Zn_BioAvail"
                    Return .Zn_BioAvail
                Case "Cu_BioAvail"
                    Return .Cu_BioAvail
                Case "Mn_BioAvail"
                    Return .Mn_BioAvail
                Case "Se_BioAvail"
                    Return .Se_BioAvail
                Case "Co_BioAvail"
                    Return .Co_BioAvail
                Case "I_BioAvail"
                    Return .I_BioAvail
                Case "VitA_BioAvail"
                    Return .VitA_BioAvail
                Case "VitD_BioAvail"
                    Return .VitD_BioAvail
                Case "VitE_BioAvail"
                    Return .VitE_BioAvail

                Case "Monensin"
                    Return .Monensin
                Case "Lasalocid"
                    Return .Lasalocid
                Case "Decoquinate"
                    Return .Decoquinate
                Case "Yeast"
                    Return .Yeast
                Case "Beta_Agonist"
                    Return .Beta_Agonist
                Case "Virginiamycin"
                    Return .Virginiamycin
                Case "Aureomycin"
                    Return .Aureomycin
                Case "Chlortetracycline"
                    Return .Chlortetracycline
                Case "Oxytetracycline"
                    Return .Oxytetracycline
                Case "Salinomycin"
                    Return .Salinomycin
                Case "Zinc_Bacitracin"
                    Return .Zinc_Bacitracin
                Case "Niacin"
                    Return .Niacin
                Case "Biotin"
                    Return .Biotin
                Case "Choline"
                    Return .Choline
                Case "Chromium"
                    Return .Chromium
                Case "Org_Chromium"
                    Return .Org_Chromium
                Case "Org_Zinc"
                    Return .Org_Zinc
                Case "Org_Copper"
                    Return .Org_Copper
                Case "Org_Manganese"
                    Return .Org_Manganese
                Case "Org_Selenium"
                    Return .Org_Selenium
                Case "Org_Cobalt"
                    Return .Org_Cobalt
                Case "Enzymes"
                    Return .Enzymes
                Case "Toxin_Binders"
                    Return .Toxin_Binders
                Case "Flavor"
                    Return .Flavor
                ' DCAD1 and DCAD2 read the Inputted_ properties.
                Case "DCAD1"
                    Return .Inputted_DCAD1
                Case "DCAD2"
                    Return .Inputted_DCAD2
                ' Unknown codes give Nothing rather than zero, so a caller can tell a missing
                ' property apart from a stored zero.
                Case Else
                    Return Nothing
            End Select
        End With
    End Function
    ''' <summary>
    ''' A second label table for component codes, for callers that need to spot unknown codes:
    ''' anything not listed returns an empty string instead of the code itself. Its labels differ
    ''' from GetLabelFromTag in places, such as title-case amino acids, "Ether Extract" for EE and
    ''' element symbols in organic mineral labels. It also adds a Lignin_DM entry.
    ''' </summary>
    Public Function GetFeedVarNameFromTag(ByVal Tag As String) As String
        Select Case Tag
            Case "Sample_Date"
                Return "Sample Date"
            Case "Sample_ID"
                Return "Sample ID"
            Case "FeedType"
                Return "Feed Type"
            Case "UnitPrice"
                ' The price label here is always per metric ton, whatever the Metric setting,
                ' unlike GetLabelFromTag, which switches to per ton.
                Return "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)"
            Case "DM"
                Return "DM (%)"
            Case "Conc"
                Return "Conc (%DM)"
            Case "Forage"
                Return "Forage (%DM)"
            Case "CP"
                Return "CP (%DM)"
            Case "SP"
                Return "SP (%CP)"
            Case "NPN"
                Return "Ammonia (CPE, %SP)"
            Case "ADIP"
                Return "ADIP (%CP)"
            Case "NDIP"
                Return "NDIP (%CP)"
            Case "ADIP_DM"
                Return "ADIP (%DM)"
            Case "NDIP_DM"
                Return "NDIP (%DM)"
            Case "NFC"
                Return "NFC (%DM)"
            Case "Acetic"
                Return "Acetic (%DM)"
            Case "Propionic"
                Return "Propionic (%DM)"
            Case "Butyric"
                Return "Butyric (%DM)"
            Case "Lactic"
                Return "Lactic (%DM)"
            Case "OtherOas"
                Return "OtherOAs (%DM)"
            Case "Sugar"
                Return "Sugar (%DM)"
            Case "Starch"
                Return "Starch (%DM)"
            Case "SolFiber"
                Return "SolFiber (%DM)"
            Case "ADF"
                Return "ADF (%DM)"
            ' Accepts the bare aNDF and aNDFom codes as well as NDF, where GetLabelFromTag accepts
            ' the full label strings.
            Case "NDF", "aNDF", "aNDFom"
                Return "aNDFom (%DM)"
            Case "pef"
                Return "pef (%)"
            Case "Lignin"
                Return "Lignin (%NDF)"
            ' Lignin_DM gives a DM-based lignin label that only this function has.
            Case "Lignin_DM"
                Return "Lignin (%DM)"
            Case "Ash"
                Return "Ash (%DM)"
            Case "Met"
                Return "Met (%CP)"
            Case "Lys"
                Return "Lys (%CP)"
            Case "Arg"
                Return "Arg (%CP)"
            Case "Thr"
                Return "Thr (%CP)"
            Case "Leu"
                Return "Leu (%CP)"
            Case "Ile"
                Return "Ile (%CP)"
            Case "Val"
                Return "Val (%CP)"
            Case "His"
                Return "His (%CP)"
            Case "Phe"
                Return "Phe (%CP)"
            Case "Trp"
                Return "Trp (%CP)"
            Case "Leu_DM"
                Return "LEU (%DM)"
            Case "Ile_DM"
                Return "ILE (%DM)"
            Case "Val_DM"
                Return "VAL (%DM)"
            Case "EE"
                Return "Ether Extract (%DM)"
            Case "TFA_DM"
                Return "TFA (%DM)"
            Case "TFA_EE"
                Return "TFA (%EE)"
            Case "Glycerol"
                Return "Glycerol (%DM)"
            Case "Pigment"
                Return "Pigment (%DM)"
            Case "C12_0"
                Return "C12:0 (%TFA)"
            Case "C14_0"
                Return "C14:0 (%TFA)"
            Case "C16_0"
                Return "C16:0 (%TFA)"
            Case "C16_1"
                Return "C16:1 (%TFA)"
            Case "C18_0"
                Return "C18:0 (%TFA)"
            Case "C18_1_Trans"
                Return "C18:1 Trans (%TFA)"
            Case "C18_1_Cis"
                Return "C18:1 Cis (%TFA)"
            Case "C18_2"
                Return "C18:2 (%TFA)"
            Case "C18_3"
                Return "C18:3 (%TFA)"
            Case "OtherLipid"
                Return "Other Lipid (%TFA)"
            Case "Ca"
                Return "Ca (%DM)"
            Case "P"
                Return "P (%DM)"
            Case "Mg"
                Return "Mg (%DM)"
            Case "K"
                Return "K (%DM)"
            Case "S"
                Return "S (%DM)"
            Case "Na"
                Return "Na (%DM)"
            Case "Cl"
                Return "Cl (%DM)"
            Case "Fe"
                Return "Fe (ppm)"
            Case "Zn"
                Return "Zn (ppm)"
            Case "Cu"
                Return "Cu (ppm)"
            Case "Mn"
                Return "Mn (ppm)"
            Case "Se"
                Return "Se (ppm)"
            Case "Co"
                Return "Co (ppm)"
            Case "I"
                Return "I (ppm)"
            Case "VitA"
                Return "Vit-A (KIU/kg)"
            Case "VitD"
                Return "Vit-D (KIU/kg)"
            Case "VitE"
                Return "Vit-E (IU/kg)"
            Case "CHO_A1_kd"
                Return "CHO-A1 kd (%/hr)"
            Case "CHO_A2_kd"
                Return "CHO-A2 kd (%/hr)"
            Case "CHO_A3_kd"
                Return "CHO-A3 kd (%/hr)"
            Case "CHO_A4_kd"
                Return "CHO-A4 kd (%/hr)"
            Case "CHO_B1_kd"
                Return "CHO-B1 kd (%/hr)"
            Case "CHO_B2_kd"
                Return "CHO-B2 kd (%/hr)"
            Case "CHO_B3_kd"
                Return "CHO-B3 kd (%/hr)"
            Case "CHO_C_kd"
                Return "CHO-C kd (%/hr)"
            ' Protein rate codes here accept Prot_A1 and Prot_A2 as well as Prot_A and Prot_B1 as
            ' in GetFeedValFromTag.
            Case "Prot_A1_kd", "Prot_A_kd"
                Return "Prt-A1 kd (%/hr)"
            Case "Prot_A2_kd", "Prot_B1_kd"
                Return "Prt-A2 kd (%/hr)"
            Case "Prot_B2_kd"
                Return "Prt-B1 kd (%/hr)"
            Case "Prot_B3_kd"
                Return "Prt-B2 kd (%/hr)"
            Case "Prot_C_kd"
                Return "Prt-C kd (%/hr)"
            Case "LipolysisRate"
                Return "Lipolysis Rate (%/hr)"
            Case "AdjFactor"
                Return "Adj. Factor"

            Case "CHO_A1_ID"
                Return "CHO-A1 ID (%DM)"
            Case "CHO_A2_ID"
                Return "CHO-A2 ID (%DM)"
            Case "CHO_A3_ID"
                Return "CHO-A3 ID (%DM)"
            Case "CHO_A4_ID"
                Return "CHO-A4 ID (%DM)"
            Case "CHO_B1_ID"
                Return "CHO-B1 ID (%DM)"
            Case "CHO_B2_ID"
                Return "CHO-B2 ID (%DM)"
            Case "CHO_B3_ID"
                Return "CHO-B3 ID (%DM)"
            Case "CHO_C_ID"
                Return "CHO-C ID (%DM)"
            ' The ID codes keep the Prot_A and Prot_B1 spelling, matching GetFeedValFromTag, with
            ' the same one-step label shift as the rates.
            Case "Prot_A_ID"
                Return "Prt-A1 ID (%DM)"
            Case "Prot_B1_ID"
                Return "Prt-A2 ID (%DM)"
            Case "Prot_B2_ID"
                Return "Prt-B1 ID (%DM)"
            Case "Prot_B3_ID"
                Return "Prt-B2 ID (%DM)"
            Case "Prot_C_ID"
                Return "Prt-C ID (%DM)"
            ' No Ash_ID entry follows Fat_ID here, so Ash_ID gives an empty string.
            Case "Fat_ID"
                Return "Fat ID (%DM)"
            Case "C12_0_ID"
                Return "C12:0 ID (%DM)"
            Case "C14_0_ID"
                Return "C14:0 ID (%DM)"
            Case "C16_0_ID"
                Return "C16:0 ID (%DM)"
            Case "C16_1_ID"
                Return "C16:1 ID (%DM)"
            Case "C18_0_ID"
                Return "C18:0 ID (%DM)"
            Case "C18_1_Trans_ID"
                Return "C18:1 Trans ID (%DM)"
            Case "C18_1_Cis_ID"
                Return "C18:1 Cis ID (%DM)"
            Case "C18_2_ID"
                Return "C18:2 ID (%DM)"
            Case "C18_3_ID"
                Return "C18:3 ID (%DM)"
            Case "OtherLipid_ID"
                Return "Other Lipid ID (%DM)"

            Case "Ca_BioAvail"
                Return "Ca Bioavailability (g/g)"
            Case "P_BioAvail"
                Return "P Bioavailability (g/g)"
            Case "Mg_BioAvail"
                Return "Mg Bioavailability (g/g)"
            Case "K_BioAvail"
                Return "K Bioavailability (g/g)"
            Case "S_BioAvail"
                Return "S Bioavailability (g/g)"
            Case "Na_BioAvail"
                Return "Na Bioavailability (g/g)"
            Case "Cl_BioAvail"
                Return "Cl Bioavailability (g/g)"
            Case "Fe_BioAvail"
                Return "Fe Bioavailability (g/g)"
            Case "Zn_BioAvail"
                Return "Zn Bioavailability (g/g)"
            Case "Cu_BioAvail"
                Return "Cu Bioavailability (g/g)"
            Case "Mn_BioAvail"
                Return "Mn Bioavailability (g/g)"
            Case "Se_BioAvail"
                Return "Se Bioavailability (g/g)"
            Case "Co_BioAvail"
                Return "Co Bioavailability (g/g)"
            Case "I_BioAvail"
                Return "I Bioavailability (g/g)"
            Case "VitA_BioAvail"
                Return "VitA Bioavailability (g/g)"
            Case "VitD_BioAvail"
                Return "VitD Bioavailability (g/g)"
            Case "VitE_BioAvail"
                Return "VitE Bioavailability (g/g)"

            Case "Monensin"
                Return "Monensin (ppm)"
            Case "Lasalocid"
                Return "Lasalocid (ppm)"
            Case "Decoquinate"
                Return "Decoquinate (ppm)"
            Case "Yeast"
                Return "Yeast (cfu/kg)"
            Case "Beta_Agonist"
                Return "Beta Agonist (ppm)"
            Case "Virginiamycin"
                Return "Virginiamycin (ppm)"
            Case "Aureomycin"
                Return "Aureomycin (ppm)"
            Case "Chlortetracycline"
                Return "Chlortetracycline (ppm)"
            Case "Oxytetracycline"
                Return "Oxytetracycline (ppm)"
            Case "Salinomycin"
                Return "Salinomycin (ppm)"
            Case "Zinc_Bacitracin"
                Return "Zinc Bacitracin (ppm)"
            Case "Niacin"
                Return "Niacin (%DM)"
            Case "Biotin"
                Return "Biotin (%DM)"
            Case "Choline"
                Return "Choline (%DM)"
            Case "Chromium"
                Return "Chromium (%DM)"
            ' Organic mineral labels keep the underscored code and use element symbols, e.g.
            ' "Org_Zinc (%Zn)".
            Case "Org_Chromium"
                Return "Org_Chromium (%Chromium)"
            Case "Org_Zinc"
                Return "Org_Zinc (%Zn)"
            Case "Org_Copper"
                Return "Org_Copper (%Cu)"
            Case "Org_Manganese"
                Return "Org_Manganese (%Mn)"
            Case "Org_Selenium"
                Return "Org_Selenium (%Se)"
            Case "Org_Cobalt"
                Return "Org_Cobalt (%Co)"
            Case "Enzymes"
                Return "Enzymes (act/kg)"
            Case "Toxin_Binders"
                Return "Toxin_Binders (act/kg)"
            Case "Flavor"
                Return "Flavor (%DM)"
            ' DCAD codes match GetFeedValFromTag's DCAD1 and DCAD2, not the Inputted_ codes used
            ' by GetLabelFromTag.
            Case "DCAD1"
                Return "Inputted_DCAD1 (meq/kg)"
            Case "DCAD2"
                Return "Inputted_DCAD2 (meq/kg)"
            ' Returns an empty string for any unknown code, including an empty Tag, which lets
            ' callers skip codes that have no label.
            Case Else
                Return ""
        End Select
    End Function
End Module
