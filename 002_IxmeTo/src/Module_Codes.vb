' Defines the string keys that name each design standard and each stress, wind, vortex, fatigue
' and seismic criterion, plus a clsCodes object that keeps one settings object per criterion and
' records which key is active in each discipline. The constructor builds every settings object,
' loads six XML lookup tables from the program folder, selects the STS16 standard and fills the
' descriptions through the Set*CodeDetails methods, which match the active keys against those
' tables. Assigning Standard replaces the stress, wind, vortex and fatigue keys with a fixed
' bundle, so any explicit choice has to be assigned after it. Report output, load combinations,
' analyses, shape factors and load retrieval all branch on the active keys and hand the work to
' the matching settings object. FileIO and FileIO_v5295 fill the keys and objects from current and
' older input files, and clsBasis_Wind holds a return period, a duration and comment lines and
' formats them as text.
Imports MecaLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaFileIO

''' <summary>
''' The constants below are plain strings, not an enumeration. They are compared with Select Case
''' throughout clsCodes, held as key values in input files and matched against the Codes column of
''' the XML lookup tables, so changing a value breaks the files and table rows that hold the old
''' text.
''' </summary>
Public Module Module_Codes


    '############################################################################
    '##                                                                        ##
    '##                         Code_XXXXX.vb                                   ##
    '##                         --------------                                 ##
    '##         Module for all Code Properties and Variables                   ##
    '##                                                                        ##
    '############################################################################

    '############################################################################
    '##                            Standards                                   ##
    '############################################################################
    Public Const Code_Std_STS16 As String = "Code_Std_STS16"
    ''' <summary>
    ''' Standard keys select a whole bundle of criteria through the Standard property setter. Only
    ''' STS16, CICIND10, CICIND99, Indian, BSCP3 and BS6399 have a bundle there; the other standard
    ''' keys leave the individual criteria keys as they are.
    ''' </summary>
    Public Const Code_Std_CICIND10 As String = "Code_Std_CICIND10"
    Public Const Code_Std_CICIND99 As String = "Code_Std_CICIND99"
    Public Const Code_Std_Indian As String = "Code_Std_Indian"
    Public Const Code_Std_BSCP3 As String = "Code_Std_BSCP3"
    Public Const Code_Std_BS6399 As String = "Code_Std_BS6399"
    Public Const Code_Std_NBCC10 As String = "Code_Std_NBCC10"
    Public Const Code_Std_NBCC15 As String = "Code_Std_NBCC15"
    Public Const Code_Std_EuroCode As String = "Code_Std_EuroCode"
    Public Const Code_Std_ISO13705 As String = "Code_Std_ISO13705"
    Public Const Code_Std_Custom As String = "Code_Std_Custom"

    '############################################################################
    '##                            Stress Criteria                             ##
    '############################################################################
    Public Const Code_Stress_AISC360_10 As String = "Code_Stress_AISC36010"
    ''' <summary>
    ''' The AISC stress key declared just above is named Code_Stress_AISC360_10, but its stored
    ''' value is "Code_Stress_AISC36010". Files and the Codes column of the stress table have to
    ''' carry the value, while Select Case comparisons go through the constant and are unaffected by
    ''' the spelling.
    ''' </summary>
    Public Const Code_Stress_ISO13705 As String = "Code_Stress_ISO13705"
    Public Const Code_Stress_STS16 As String = "Code_Stress_STS16"
    Public Const Code_Stress_BS4076 As String = "Code_Stress_BS4076"
    Public Const Code_Stress_CICIND99 As String = "Code_Stress_CICIND99"
    Public Const Code_Stress_Euro As String = "Code_Stress_Euro"
    Public Const Code_Stress_CICIND10 As String = "Code_Stress_CICIND10"
    Public Const Code_Stress_Indian As String = "Code_Stress_Indian"

    '############################################################################
    '##                            Wind Loads                                  ##
    '############################################################################
    Public Const Code_Wind_ASCE705 As String = "Code_Wind_ASCE705"
    Public Const Code_Wind_ASCE710 As String = "Code_Wind_ASCE710"
    Public Const Code_Wind_ASCE716 As String = "Code_Wind_ASCE716"
    Public Const Code_Wind_BS6399 As String = "Code_Wind_BS6399"
    Public Const Code_Wind_BSCP3 As String = "Code_Wind_BSCP3"
    Public Const Code_Wind_CICIND99 As String = "Code_Wind_CICIND99"
    Public Const Code_Wind_CICIND10 As String = "Code_Wind_CICIND10"
    Public Const Code_Wind_EURO As String = "Code_Wind_EURO"
    Public Const Code_Wind_INDIAN As String = "Code_Wind_Indian"
    Public Const Code_Wind_NBCC10 As String = "Code_Wind_NBCC10"
    Public Const Code_Wind_NBCC15 As String = "Code_Wind_NBCC15"
    Public Const Code_Wind_UBC97 As String = "Code_Wind_UBC97"
    ''' <summary>
    ''' The manual key marks user-entered pressure tables. WindConversion turns them into an
    ''' equivalent ASCE 7-05 speed and WindPress returns them directly, while WindLoads has no case
    ''' for this key and returns Nothing.
    ''' </summary>
    Public Const Code_Wind_Manual As String = "Code_Wind_Manual"

    '############################################################################
    '##                            Vortex Shedding                             ##
    '############################################################################

    Public Const Code_Vortex_ISO13705 As String = "Code_Vortex_ISO13705"
    Public Const Code_Vortex_STS16 As String = "Code_Vortex_STS16"
    Public Const Code_Vortex_BS4076 As String = "Code_Vortex_BS4076"
    Public Const Code_Vortex_CICIND10 As String = "Code_Vortex_CICIND10"
    Public Const Code_Vortex_CICIND99 As String = "Code_Vortex_CICIND99"
    ''' <summary>
    ''' Selecting the disable key prints no vortex input in Generate_Output and makes StaticLoads
    ''' return Nothing. StdLoadCombinations adds no D+V combination for it because none of its
    ''' vortex cases match.
    ''' </summary>
    Public Const Code_Vortex_Disable As String = "Code_Vortex_Disable"
    Public Const Code_Vortex_Euro As String = "Code_Vortex_Euro"
    Public Const Code_Vortex_Indian As String = "Code_Vortex_Indian"
    Public Const Code_Vortex_NBCC10 As String = "Code_Vortex_NBCC10"
    Public Const Code_Vortex_NBCC15 As String = "Code_Vortex_NBCC15"

    '############################################################################
    '##                            Fatigue Criteria                            ##
    '############################################################################

    Public Const Code_Fatigue_AISC9th As String = "Code_Fatigue_AISC9th"
    Public Const Code_Fatigue_AISC36010 As String = "Code_Fatigue_AISC36010"
    Public Const Code_Fatigue_CICIND99 As String = "Code_Fatigue_CICIND99"
    Public Const Code_Fatigue_CICIND10 As String = "Code_Fatigue_CICIND10"
    Public Const Code_Fatigue_DIN4133 As String = "Code_Fatigue_DIN4133"
    Public Const Code_Fatigue_Euro As String = "Code_Fatigue_Euro"
    ''' <summary>
    ''' With this key Generate_Output prints only the fatigue header line. The Indian, BSCP3 and
    ''' BS6399 standards select it through the Standard setter.
    ''' </summary>
    Public Const Code_Fatigue_None As String = "Code_Fatigue_None"

    '############################################################################
    '##                            Seismic Criteria                            ##
    '############################################################################
    Public Const Code_Seismic_Indian As String = "Code_Seismic_Indian"
    Public Const Code_Seismic_UBC As String = "Code_Seismic_UBC"
    Public Const Code_Seismic_Manual As String = "Code_Seismic_Manual"
    Public Const Code_Seismic_IBC12 As String = "Code_Seismic_IBC12"
    Public Const Code_Seismic_IBC15 As String = "Code_Seismic_IBC15"
    ''' <summary>
    ''' For the Response key the seismic loads come from a user table of period and acceleration
    ''' pairs held in EQ_Response. It is one of the three keys, with IBC12 and IBC15, for which
    ''' SeismicLoadsVer returns vertical loads.
    ''' </summary>
    Public Const Code_Seismic_Response As String = "Code_Seismic_Response"
    Public Const Code_Seismic_NBCC10 As String = "Code_Seismic_NBCC10"
    Public Const Code_Seismic_NBCC15 As String = "Code_Seismic_NBCC15"
    Public Const Code_Seismic_Euro As String = "Code_Seismic_Euro"
    ''' <summary>
    ''' A stored or table value of "0" is turned into this key by SetAll, the constructor, FileIO
    ''' and SetSeismicCodeDetails. SeismicLoads and SeismicLoadsVer return Nothing for it.
    ''' </summary>
    Public Const Code_Seismic_None As String = "Code_Seismic_None"

    Public Const Vortex_Single As String = "Single"
    Public Const Vortex_Group As String = "Group"
    Public Const Vortex_Custom As String = "Custom"




    ''' <summary>
    ''' Central settings object for one study. It owns one instance per supported code module plus
    ''' the active key for each discipline, and most public methods are switches on those keys.
    ''' Nearly every selection path goes through property setters, so the order in which Standard
    ''' and the individual keys are assigned decides the final state.
    ''' </summary>
    Public Class clsCodes

        '############################################################################
        '##                            Private member data                         ##
        '############################################################################

        Private StandardCode As String


        ''' <summary>
        ''' The path is built from the application base directory, so the XML file has to sit beside
        ''' the executable. If the file is missing or unreadable, ReadDataFromStandardXML rethrows
        ''' and construction of clsCodes fails.
        ''' </summary>
        Private StandardFilePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Standard.xml")
        ''' <summary>
        ''' Kept after loading only as the source of the copied table; every lookup uses dtStandard.
        ''' </summary>
        Private dsStandardXMLdata As DataSet
        ''' <summary>
        ''' A copy of the Standard table that is detached from the DataSet. It is public so that
        ''' forms can bind to it, and SetStandardCodeDetails filters it by the Short_Desc column.
        ''' </summary>
        Public dtStandard As DataTable


        ''' <summary>
        ''' The Fatigue, Vortex, Wind, Stress and Seismic tables below follow the same pattern: a
        ''' fixed path in the base directory, a DataSet used once for reading, and a public detached
        ''' copy. The matching Set*CodeDetails method filters each copy, mostly by its Codes column.
        ''' </summary>
        Private FatigueFilePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Fatigue.xml")
        Private dsFatigueXMLdata As DataSet
        Public dtFatigue As DataTable


        Private VortexFilePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Vortex.xml")
        Private dsVortexXMLdata As DataSet
        Public dtVortex As DataTable


        Private WindFilePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Wind.xml")
        Private dsWindXMLdata As DataSet
        Public dtWind As DataTable


        Private StressFilePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Stress.xml")
        Private dsStressXMLdata As DataSet
        Public dtStress As DataTable


        Private SeismicFilePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Seismic.xml")
        Private dsSeismicXMLdata As DataSet
        Public dtSeismic As DataTable

        '############################################################################
        '##                            Public member data                          ##
        '############################################################################

        'below returns the short name of the code which will be displayed in the form listbox
        Private _StandardCodeShortDesc As String
        ''' <summary>
        ''' For the standard this value is an input, not a result. SetStandardCodeDetails uses the
        ''' text as its row filter, so it must hold a Short_Desc value from the Standard table
        ''' before that method runs; among the shown methods only Clone writes it.
        ''' </summary>
        Public Property StandardCodeShortDesc() As String
            Get
                Return _StandardCodeShortDesc
            End Get
            Set(ByVal value As String)
                _StandardCodeShortDesc = value
            End Set
        End Property

        'below returns the short name of the code which will be displayed in the form listbox
        Private _WindCodeShortDesc As String
        ''' <summary>
        ''' SetWindCodeDetails fills this from the Short_Description column of the row whose Codes
        ''' equals Wind. It is printed in the header lines that StdLoadCombinations writes into each
        ''' combination collection.
        ''' </summary>
        Public Property WindCodeShortDesc() As String
            Get
                Return _WindCodeShortDesc
            End Get
            Set(ByVal value As String)
                _WindCodeShortDesc = value
            End Set
        End Property

        'below returns the short name of the code which will be displayed in the form listbox
        Private _StressCodeShortDesc As String
        ''' <summary>
        ''' SetStressCodeDetails fills this value. A blank cell in the matching row keeps the
        ''' previous text, so switching Stress to a code whose row lacks a short description leaves
        ''' the old description in place.
        ''' </summary>
        Public Property StressCodeShortDesc() As String
            Get
                Return _StressCodeShortDesc
            End Get
            Set(ByVal value As String)
                _StressCodeShortDesc = value
            End Set
        End Property

        'below returns the short name of the code which will be displayed in the form listbox
        Private _VortexCodeShortDesc As String
        ''' <summary>
        ''' SetVortexCodeDetails fills this from the row that matches the Vortex key, and Clone
        ''' copies it as plain text.
        ''' </summary>
        Public Property VortexCodeShortDesc() As String
            Get
                Return _VortexCodeShortDesc
            End Get
            Set(ByVal value As String)
                _VortexCodeShortDesc = value
            End Set
        End Property

        'below returns the short name of the code which will be displayed in the form listbox
        Private _FatigueCodeShortDesc As String
        ''' <summary>
        ''' SetFatigueCodeDetails fills this from the fatigue table row whose Codes equals the
        ''' Fatigue key. As with the other descriptions, a blank cell keeps the earlier text.
        ''' </summary>
        Public Property FatigueCodeShortDesc() As String
            Get
                Return _FatigueCodeShortDesc
            End Get
            Set(ByVal value As String)
                _FatigueCodeShortDesc = value
            End Set
        End Property

        'below returns the short name of the code which will be displayed in the form listbox
        Private _SeismicCodeShortDesc As String
        ''' <summary>
        ''' SetSeismicCodeDetails reads this as its filter when the Seismic key is blank, and
        ''' several paths force it to "None". The seismic table lookup itself never overwrites it.
        ''' </summary>
        Public Property SeismicCodeShortDesc() As String
            Get
                Return _SeismicCodeShortDesc
            End Get
            Set(ByVal value As String)
                _SeismicCodeShortDesc = value
            End Set
        End Property

        'below returns the long name of the code which will be used in the Output
        Private _StandardCodeLongDesc As String
        ''' <summary>
        ''' SetStandardCodeDetails sets this from the Long_Desc column. Generate_Output prints it
        ''' after "Comprehensive Design Standard:" or appends it to the custom-code warning.
        ''' </summary>
        Public Property StandardCodeLongDesc() As String
            Get
                Return _StandardCodeLongDesc
            End Get
            Set(ByVal value As String)
                _StandardCodeLongDesc = value
            End Set
        End Property

        'below returns the Basis for the design
        Private _StressBasis As String
        ''' <summary>
        ''' Taken from the Basis column of the matching stress row. StdLoadCombinations prints it in
        ''' parentheses after the short stress description.
        ''' </summary>
        Public Property StressBasis() As String
            Get
                Return _StressBasis
            End Get
            Set(ByVal value As String)
                _StressBasis = value
            End Set
        End Property

        'below returns the Basis for the design
        Private _WindBasis As String
        ''' <summary>
        ''' Taken from the Basis column of the wind row, and printed the same way as StressBasis in
        ''' StdLoadCombinations.
        ''' </summary>
        Public Property WindBasis() As String
            Get
                Return _WindBasis
            End Get
            Set(ByVal value As String)
                _WindBasis = value
            End Set
        End Property

        'below returns the Basis for the design
        Private _VortexBasis As String
        ''' <summary>
        ''' Taken from the Basis column of the vortex row and copied by Clone.
        ''' </summary>
        Public Property VortexBasis() As String
            Get
                Return _VortexBasis
            End Get
            Set(ByVal value As String)
                _VortexBasis = value
            End Set
        End Property

        'below returns the Basis for the design
        Private _FatigueBasis As String
        Public Property FatigueBasis() As String
            Get
                Return _FatigueBasis
            End Get
            Set(ByVal value As String)
                _FatigueBasis = value
            End Set
        End Property

        'below returns the Basis for the design
        Private _SeismicBasis As String
        ''' <summary>
        ''' Filled only when SetSeismicCodeDetails finds a row. StdLoadCombinations concatenates it
        ''' after the seismic short description, so a Nothing value prints as empty parentheses.
        ''' </summary>
        Public Property SeismicBasis() As String
            Get
                Return _SeismicBasis
            End Get
            Set(ByVal value As String)
                _SeismicBasis = value
            End Set
        End Property
        'below returns the long name of the code which will be used in the Output
        Private _WindCodeLongDesc As String
        ''' <summary>
        ''' Printed after "Wind Load Criteria:" in Generate_Output; that line is skipped when
        ''' LiftAnal is True.
        ''' </summary>
        Public Property WindCodeLongDesc() As String
            Get
                Return _WindCodeLongDesc
            End Get
            Set(ByVal value As String)
                _WindCodeLongDesc = value
            End Set
        End Property

        'below returns the long name of the code which will be used in the Output
        Private _StressCodeLongDesc As String
        ''' <summary>
        ''' Printed after "Stress Criteria:" in every Generate_Output call, lifting analyses
        ''' included.
        ''' </summary>
        Public Property StressCodeLongDesc() As String
            Get
                Return _StressCodeLongDesc
            End Get
            Set(ByVal value As String)
                _StressCodeLongDesc = value
            End Set
        End Property

        'below returns the long name of the code which will be used in the Output
        Private _VortexCodeLongDesc As String
        Public Property VortexCodeLongDesc() As String
            Get
                Return _VortexCodeLongDesc
            End Get
            Set(ByVal value As String)
                _VortexCodeLongDesc = value
            End Set
        End Property

        'below returns the long name of the code which will be used in the Output
        Private _FatigueCodeLongDesc As String
        Public Property FatigueCodeLongDesc() As String
            Get
                Return _FatigueCodeLongDesc
            End Get
            Set(ByVal value As String)
                _FatigueCodeLongDesc = value
            End Set
        End Property

        'below returns the long name of the code which will be used in the Output
        Private _SeismicCodeLongDesc As String
        Public Property SeismicCodeLongDesc() As String
            Get
                Return _SeismicCodeLongDesc
            End Get
            Set(ByVal value As String)
                _SeismicCodeLongDesc = value
            End Set
        End Property

        'below returns the reference elevations
        Private _RefElevs As Meca_RefElevs.clsRefElevs
        ''' <summary>
        ''' Supplies Base_Dist, which is added to elevations before the ASCE shape-factor calls, and
        ''' Encl_Elev, at or below which shape factors become zero. Clone gives the copy its own
        ''' instance through RefElevs.Clone.
        ''' </summary>
        Public Property RefElevs() As Meca_RefElevs.clsRefElevs
            Get
                Return _RefElevs
            End Get
            Set(ByVal value As Meca_RefElevs.clsRefElevs)
                _RefElevs = value
            End Set
        End Property

        'below returns the Standard Code that has been selected. This will typically occur when
        'the form is loaded.
        Private _Standard As String
        ''' <summary>
        ''' The setter does more than store the value. For six standards it also overwrites Stress,
        ''' Wind, Vortex and Fatigue, and it runs on every assignment, including those in SetAll,
        ''' Clone, SetStandardCodeDetails, FileIO and FileIO_v5295. Seismic is never changed here.
        ''' </summary>
        Public Property Standard() As String
            Get
                Return _Standard
            End Get

            Set(ByVal value As String)

                'I need to think about how we might be able to add more custom Combinations
                'so that the code is not so proprietary
                Select Case value
                    ' Example: assigning Code_Std_BS6399 sets Stress to Code_Stress_BS4076, Wind
                    ' to Code_Wind_BS6399, Vortex to Code_Vortex_BS4076 and Fatigue to
                    ' Code_Fatigue_None, replacing whatever was selected before.
                    Case Code_Std_STS16
                        Stress = Code_Stress_STS16
                        Wind = Code_Wind_ASCE705
                        Vortex = Code_Vortex_STS16
                        Fatigue = Code_Fatigue_AISC36010
                    Case Code_Std_CICIND10
                        Stress = Code_Stress_CICIND10
                        Wind = Code_Wind_CICIND10
                        Vortex = Code_Vortex_CICIND10
                        Fatigue = Code_Fatigue_CICIND10
                    Case Code_Std_CICIND99
                        Stress = Code_Stress_CICIND99
                        Wind = Code_Wind_CICIND99
                        Vortex = Code_Vortex_CICIND10
                        Fatigue = Code_Fatigue_CICIND99
                    Case Code_Std_Indian
                        Stress = Code_Stress_Indian
                        Wind = Code_Wind_INDIAN
                        Vortex = Code_Vortex_Indian
                        Fatigue = Code_Fatigue_None
                    Case Code_Std_BSCP3
                        Stress = Code_Stress_BS4076
                        Wind = Code_Wind_BSCP3
                        Vortex = Code_Vortex_BS4076
                        Fatigue = Code_Fatigue_None
                    Case Code_Std_BS6399
                        Stress = Code_Stress_BS4076
                        Wind = Code_Wind_BS6399
                        Vortex = Code_Vortex_BS4076
                        Fatigue = Code_Fatigue_None
                    ' NBCC10, NBCC15, EuroCode, ISO13705, Custom and any unknown string land here
                    ' and keep the current criteria keys. Those standards rely on the caller or on
                    ' their Standard table row to choose the criteria.
                    Case Else
                        'do nothing for the time being
                End Select

                'after processing set variable
                _Standard = value

            End Set

        End Property

        'below returns the Wind Code that has been selected. Unless otherwise chosen by
        'the user this will be typically the same as the Standardd Code. This will typically occur when
        'the form is loaded.
        Private _Wind As String
        ''' <summary>
        ''' Shape_Fac_Riser, WindConversion, WindPress, WindLoads, Generate_Output and
        ''' StdLoadCombinations all switch on this key. A value none of them lists gives a zero
        ''' shape factor, Nothing, or the "No valid wind criteria" line, and the setter does no
        ''' validation.
        ''' </summary>
        Public Property Wind() As String
            Get
                Return _Wind
            End Get

            Set(ByVal value As String)
                _Wind = value
            End Set

        End Property

        'below returns the Vortex Code that has been selected. Unless otherwise chosen by
        'the user this will be typically the same as the Standardd Code. This will typically occur when
        'the form is loaded.
        Private _Vortex As String
        ''' <summary>
        ''' Key for StaticLoads, for the vortex part of StdLoadCombinations and for Generate_Output.
        ''' FileIO_v5295 can store the literal "None" here, which matches none of their cases.
        ''' </summary>
        Public Property Vortex() As String
            Get
                Return _Vortex
            End Get

            Set(ByVal value As String)
                _Vortex = value
            End Set

        End Property

        'below returns the Stress Code that has been selected. Unless otherwise chosen by
        'the user this will be typically the same as the Standardd Code. This will typically occur when
        'the form is loaded.
        Private _Stress As String
        ''' <summary>
        ''' Read by Perform_Analysis for custom standards, by Perform_Analysis_Lift,
        ''' StdLoadCombinations and Generate_Output. In StdLoadCombinations the Code_Stress_CICIND99
        ''' key is routed to the CICIND10 stress object.
        ''' </summary>
        Public Property Stress() As String
            Get
                Return _Stress
            End Get

            Set(ByVal value As String)
                _Stress = value
            End Set

        End Property

        'below returns the Fatigue Code that has been selected. Unless otherwise chosen by
        'the user this will be typically the same as the Standardd Code. This will typically occur when
        'the form is loaded.
        Private _Fatigue As String
        ''' <summary>
        ''' Generate_Output and SetFatigueCodeDetails read this key. The analysis methods pick their
        ''' fatigue routines from Standard or Stress instead.
        ''' </summary>
        Public Property Fatigue() As String
            Get
                Return _Fatigue
            End Get

            Set(ByVal value As String)
                _Fatigue = value
            End Set

        End Property

        Private _Basis_Wind As clsBasis_Wind
        Public Property Basis_Wind() As clsBasis_Wind
            Get
                Return _Basis_Wind
            End Get
            Set(ByVal value As clsBasis_Wind)
                _Basis_Wind = value
            End Set
        End Property

        Private _Basis_Stress As ArrayList
        ''' <summary>
        ''' Clone assigns this same ArrayList instance to the copy, so changes to its contents show
        ''' in both objects. The same applies to Basis_Vortex and Basis_Fatigue.
        ''' </summary>
        Public Property Basis_Stress() As ArrayList
            Get
                Return _Basis_Stress
            End Get
            Set(ByVal value As ArrayList)
                _Basis_Stress = value
            End Set
        End Property

        Private _Basis_Vortex As ArrayList
        Public Property Basis_Vortex() As ArrayList
            Get
                Return _Basis_Vortex
            End Get
            Set(ByVal value As ArrayList)
                _Basis_Vortex = value
            End Set
        End Property

        Private _Basis_Fatigue As ArrayList
        Public Property Basis_Fatigue() As ArrayList
            Get
                Return _Basis_Fatigue
            End Get
            Set(ByVal value As ArrayList)
                _Basis_Fatigue = value
            End Set
        End Property

        'below returns the Shape Factors Class for this study
        Private _Shape_Factors As Module_ShapeFactors.clsShapeFactors
        ''' <summary>
        ''' Shape_Fac_Riser consults this object's override switch and table first, and
        ''' Shape_Fac_LandP returns its LandP value. FileIO passes it the "R0" argument along with
        ''' the extract settings.
        ''' </summary>
        Public Property Shape_Factors() As Module_ShapeFactors.clsShapeFactors
            Get
                Return _Shape_Factors
            End Get
            Set(ByVal value As Module_ShapeFactors.clsShapeFactors)
                _Shape_Factors = value
            End Set
        End Property
        'below returns the ASCE 7-05 wind parameters
        Private _Wind_ASCE705 As Wind_ASCE7.clsWind_ASCE705
        ''' <summary>
        ''' This object is used beyond the ASCE 7-05 selection. Perform_Analysis passes it to the
        ''' STS16 ovalling check, StdLoadCombinations reads its Disable_STS_Wind flag, and
        ''' WindConversion rewrites its speed, exposure and category when manual pressures are
        ''' active.
        ''' </summary>
        Public Property Wind_ASCE705() As Wind_ASCE7.clsWind_ASCE705
            Get
                Return _Wind_ASCE705
            End Get
            Set(ByVal value As Wind_ASCE7.clsWind_ASCE705)
                _Wind_ASCE705 = value
            End Set
        End Property


        'below returns the ASCE 7-10 wind parameters
        Private _Wind_ASCE710 As Wind_ASCE7.clsWind_ASCE710
        Public Property Wind_ASCE710() As Wind_ASCE7.clsWind_ASCE710
            Get
                Return _Wind_ASCE710
            End Get
            Set(ByVal value As Wind_ASCE7.clsWind_ASCE710)
                _Wind_ASCE710 = value
            End Set
        End Property
        'below returns the ASCE 7-16 wind parameters
        Private _Wind_ASCE716 As Wind_ASCE7.clsWind_ASCE716
        Public Property Wind_ASCE716() As Wind_ASCE7.clsWind_ASCE716
            Get
                Return _Wind_ASCE716
            End Get
            Set(ByVal value As Wind_ASCE7.clsWind_ASCE716)
                _Wind_ASCE716 = value
            End Set
        End Property

        'below returns the CICIND99 wind parameters
        Private _Wind_CICIND99 As Code_CICIND99.clsWind_CICIND99
        Public Property Wind_CICIND99() As Code_CICIND99.clsWind_CICIND99
            Get
                Return _Wind_CICIND99
            End Get
            Set(ByVal value As Code_CICIND99.clsWind_CICIND99)
                _Wind_CICIND99 = value
            End Set
        End Property

        'below returns the CICIND10 wind parameters
        Private _Wind_CICIND10 As Code_CICIND10.clsWind_CICIND10
        ''' <summary>
        ''' Used by Shape_Fac_Riser through its Cd routine and by the CICIND10 static ovalling
        ''' check. WindPress, WindLoads and WindConversion also use it when the wind key is
        ''' CICIND10.
        ''' </summary>
        Public Property Wind_CICIND10() As Code_CICIND10.clsWind_CICIND10
            Get
                Return _Wind_CICIND10
            End Get
            Set(ByVal value As Code_CICIND10.clsWind_CICIND10)
                _Wind_CICIND10 = value
            End Set
        End Property

        'below returns the Euro wind parameters
        Private _Wind_EURO As Code_Euro.clsWind_Euro
        ''' <summary>
        ''' FileIO_v5295 fills this object from the separate "eurocode" section, and its Calc_Cf
        ''' supplies Euro shape factors in Shape_Fac_Riser.
        ''' </summary>
        Public Property Wind_EURO() As Code_Euro.clsWind_Euro
            Get
                Return _Wind_EURO
            End Get
            Set(ByVal value As Code_Euro.clsWind_Euro)
                _Wind_EURO = value
            End Set
        End Property

        'below returns the STS standard variables
        Private _Code_STS As Code_STS.clsCode_STS
        ''' <summary>
        ''' Perform_Analysis calls its Minimums for the STS16, NBCC10 and NBCC15 standards, and for
        ''' custom standards whose stress key is STS16.
        ''' </summary>
        Public Property Code_STS() As Code_STS.clsCode_STS
            Get
                Return _Code_STS
            End Get
            Set(ByVal value As Code_STS.clsCode_STS)
                _Code_STS = value
            End Set
        End Property

        Private _Code_CICIND99 As Code_CICIND10.clsCICIND10

        'below returns the CICIND99 vortex parameters
        Private _Vortex_CICIND99 As Code_CICIND99.clsVortex_CICIND99
        Public Property Vortex_CICIND99() As Code_CICIND99.clsVortex_CICIND99
            Get
                Return _Vortex_CICIND99
            End Get
            Set(ByVal value As Code_CICIND99.clsVortex_CICIND99)
                _Vortex_CICIND99 = value
            End Set
        End Property

        'below returns the CICIND10 vortex parameters
        Private _Vortex_CICIND10 As Code_CICIND10.clsVortex_CICIND10
        ''' <summary>
        ''' Its Use_Full flag decides whether Perform_Analysis runs the full or the reduced CICIND10
        ''' fatigue routine. StaticLoads returns its StaticLoads when the vortex key is CICIND10.
        ''' </summary>
        Public Property Vortex_CICIND10() As Code_CICIND10.clsVortex_CICIND10
            Get
                Return _Vortex_CICIND10
            End Get
            Set(ByVal value As Code_CICIND10.clsVortex_CICIND10)
                _Vortex_CICIND10 = value
            End Set
        End Property

        'below returns the BS4076 vortex parameters
        Private _Vortex_BS4076 As Code_BS.clsVortex_BS4076
        Public Property Vortex_BS4076() As Code_BS.clsVortex_BS4076
            Get
                Return _Vortex_BS4076
            End Get
            Set(ByVal value As Code_BS.clsVortex_BS4076)
                _Vortex_BS4076 = value
            End Set
        End Property

        'below returns the Indian vortex parameters
        Private _Vortex_Indian As Code_Indian.clsVortex_Indian
        ''' <summary>
        ''' StaticLoads returns its AcrossLoads for the Indian vortex key, and StdLoadCombinations
        ''' adds 0.9*D+1.6*V for that key.
        ''' </summary>
        Public Property Vortex_Indian() As Code_Indian.clsVortex_Indian
            Get
                Return _Vortex_Indian
            End Get
            Set(ByVal value As Code_Indian.clsVortex_Indian)
                _Vortex_Indian = value
            End Set
        End Property
        'below returns the Euro vortex parameters
        Private _Vortex_Euro As Code_Euro.clsVortex_Euro
        ''' <summary>
        ''' Passed to the Euro fatigue routine in both Euro analysis paths. Its VortexLoads serve
        ''' StaticLoads for the Euro vortex key.
        ''' </summary>
        Public Property Vortex_Euro() As Code_Euro.clsVortex_Euro
            Get
                Return _Vortex_Euro
            End Get
            Set(ByVal value As Code_Euro.clsVortex_Euro)
                _Vortex_Euro = value
            End Set
        End Property
        'below returns the UBC97Variables
        Private _EQ_UBC As UBC97.clsEQ_UBC97
        ''' <summary>
        ''' FileIO_v5295 fills zone, importance, distance, soil and r from an older "UBC" seismic
        ''' section. SeismicLoadsVer returns no vertical loads for this key.
        ''' </summary>
        Public Property EQ_UBC() As UBC97.clsEQ_UBC97
            Get
                Return _EQ_UBC
            End Get
            Set(ByVal value As UBC97.clsEQ_UBC97)
                _EQ_UBC = value
            End Set
        End Property

        'below returns the IBC12Variables
        Private _EQ_IBC12 As EQ_IBC12.clsEQ_IBC12
        Public Property EQ_IBC12() As EQ_IBC12.clsEQ_IBC12
            Get
                Return _EQ_IBC12
            End Get
            Set(ByVal value As EQ_IBC12.clsEQ_IBC12)
                _EQ_IBC12 = value
            End Set
        End Property

        'below returns the IBC15Variables
        Private _EQ_IBC15 As EQ_IBC15.clsEQ_IBC15
        ''' <summary>
        ''' Older "IBC" seismic input is loaded into this object, with the zone field used as the
        ''' site class.
        ''' </summary>
        Public Property EQ_IBC15() As EQ_IBC15.clsEQ_IBC15
            Get
                Return _EQ_IBC15
            End Get
            Set(ByVal value As EQ_IBC15.clsEQ_IBC15)
                _EQ_IBC15 = value
            End Set
        End Property

        'below returns the EqIndianVariables
        Private _EQ_Indian As Code_Indian.clsEQ_Indian
        Public Property EQ_Indian() As Code_Indian.clsEQ_Indian
            Get
                Return _EQ_Indian
            End Get
            Set(ByVal value As Code_Indian.clsEQ_Indian)
                _EQ_Indian = value
            End Set
        End Property

        'below returns the earthquake manual load parameters
        Private _EQ_Manual As Module_EQ_Manual.clsEQ_Manual
        Public Property EQ_Manual() As Module_EQ_Manual.clsEQ_Manual
            Get
                Return _EQ_Manual
            End Get
            Set(ByVal value As Module_EQ_Manual.clsEQ_Manual)
                _EQ_Manual = value
            End Set
        End Property
        'below returns the earthquake response spectrum load parameters
        Private _EQ_Response As Module_EQ_Response.clsEQ_Response_Collection
        ''' <summary>
        ''' Collection of period and acceleration pairs. FileIO_v5295 clears and refills it for
        ''' "RESP" input, and SeismicLoads and SeismicLoadsVer take their loads from it for the
        ''' Response key.
        ''' </summary>
        Public Property EQ_Response() As Module_EQ_Response.clsEQ_Response_Collection
            Get
                Return _EQ_Response
            End Get
            Set(ByVal value As Module_EQ_Response.clsEQ_Response_Collection)
                _EQ_Response = value
            End Set
        End Property
        'below returns the CICIND99 fatigue parameters
        Private _Fatigue_CICIND99 As Code_CICIND99.clsFatigue_CICIND99
        Public Property Fatigue_CICIND99() As Code_CICIND99.clsFatigue_CICIND99
            Get
                Return _Fatigue_CICIND99
            End Get
            Set(ByVal value As Code_CICIND99.clsFatigue_CICIND99)
                _Fatigue_CICIND99 = value
            End Set
        End Property

        'below returns the CICIND10 fatigue parameters
        Private _Fatigue_CICIND10 As Code_CICIND10.clsFatigue_CICIND10
        ''' <summary>
        ''' Perform_Analysis calls either its full or its reduced fatigue routine, depending on the
        ''' CICIND10 vortex object. Generate_Output also prints its category list.
        ''' </summary>
        Public Property Fatigue_CICIND10() As Code_CICIND10.clsFatigue_CICIND10
            Get
                Return _Fatigue_CICIND10
            End Get
            Set(ByVal value As Code_CICIND10.clsFatigue_CICIND10)
                _Fatigue_CICIND10 = value
            End Set
        End Property

        'below returns the Din4133 fatigue parameters
        Private _Fatigue_DIN4133 As Code_DIN.clsFatigue_DIN4133
        Public Property Fatigue_DIN4133() As Code_DIN.clsFatigue_DIN4133
            Get
                Return _Fatigue_DIN4133
            End Get
            Set(ByVal value As Code_DIN.clsFatigue_DIN4133)
                _Fatigue_DIN4133 = value
            End Set
        End Property

        'below returns the Indian Wind Code Variables
        Private _Wind_Indian As Code_Indian.clsWind_Indian
        Public Property Wind_Indian() As Code_Indian.clsWind_Indian
            Get
                Return _Wind_Indian
            End Get
            Set(ByVal value As Code_Indian.clsWind_Indian)
                _Wind_Indian = value
            End Set
        End Property

        'below returns the BSCP3 Wind Code Variables
        Private _Wind_BSCP3 As Code_BS.clsWind_BSCP3
        Public Property Wind_BSCP3() As Code_BS.clsWind_BSCP3
            Get
                Return _Wind_BSCP3
            End Get
            Set(ByVal value As Code_BS.clsWind_BSCP3)
                _Wind_BSCP3 = value
            End Set
        End Property

        'below returns the BS6399 Wind Code Variables
        Private _Wind_BS6399 As Code_BS.clsWind_BS6399
        Public Property Wind_BS6399() As Code_BS.clsWind_BS6399
            Get
                Return _Wind_BS6399
            End Get
            Set(ByVal value As Code_BS.clsWind_BS6399)
                _Wind_BS6399 = value
            End Set
        End Property

        'below returns the UBC97 Wind Code Variables
        Private _Wind_UBC97 As Wind_UBC97.clsWind_UBC97
        Public Property Wind_UBC97() As Wind_UBC97.clsWind_UBC97
            Get
                Return _Wind_UBC97
            End Get
            Set(ByVal value As Wind_UBC97.clsWind_UBC97)
                _Wind_UBC97 = value
            End Set
        End Property

        'below returns the NBCC2010 parameters
        Private _Wind_NBCC10 As Code_NBCC10.clsWind_NBCC10
        ''' <summary>
        ''' Holds an ASCE7 object that the custom STS16 analysis path passes to the ovalling check
        ''' when the NBCC10 wind key is active.
        ''' </summary>
        Public Property Wind_NBCC10() As Code_NBCC10.clsWind_NBCC10
            Get
                Return _Wind_NBCC10
            End Get
            Set(ByVal value As Code_NBCC10.clsWind_NBCC10)
                _Wind_NBCC10 = value
            End Set
        End Property

        'below returns the NBCC2015 parameters
        Private _Wind_NBCC15 As Code_NBCC15.clsWind_NBCC15
        ''' <summary>
        ''' The NBCC 2015 counterpart of the object above. FileIO_v5295 also loads the older "NBC"
        ''' reference pressure into it.
        ''' </summary>
        Public Property Wind_NBCC15() As Code_NBCC15.clsWind_NBCC15
            Get
                Return _Wind_NBCC15
            End Get
            Set(ByVal value As Code_NBCC15.clsWind_NBCC15)
                _Wind_NBCC15 = value
            End Set
        End Property

        'below returns the manual wind pressure parameters
        Private _Wind_Manual As Wind_Manual.clsWind_Manual_Collection
        ''' <summary>
        ''' Elevation and pressure pairs. Besides supplying WindPress, it carries the FEA model and
        ''' damping criteria that WindConversion uses to find an equivalent ASCE 7-05 speed, so its
        ''' FEA must be set before that conversion runs.
        ''' </summary>
        Public Property Wind_Manual() As Wind_Manual.clsWind_Manual_Collection
            Get
                Return _Wind_Manual
            End Get
            Set(ByVal value As Wind_Manual.clsWind_Manual_Collection)
                _Wind_Manual = value
            End Set
        End Property

        Private _Code_CICIND10 As Code_CICIND10.clsCICIND10
        Public Property Code_CICIND10() As Code_CICIND10.clsCICIND10
            Get
                Return _Code_CICIND10
            End Get
            Set(ByVal value As Code_CICIND10.clsCICIND10)
                _Code_CICIND10 = value
            End Set
        End Property

        'below returns the STS16 vortex parameters
        Private _Vortex_STS16 As Code_STS.clsVortex_STS16
        ''' <summary>
        ''' Older files supply its group and spacing. The STS-based analysis paths call its ovalling
        ''' vibration check, and StaticLoads returns its StaticLoads for the STS16 vortex key.
        ''' </summary>
        Public Property Vortex_STS16() As Code_STS.clsVortex_STS16
            Get
                Return _Vortex_STS16
            End Get
            Set(ByVal value As Code_STS.clsVortex_STS16)
                _Vortex_STS16 = value
            End Set
        End Property

        'below returns the STS16 Stress parameters
        Private _Stress_STS16 As Code_STS.clsStress_STS16
        ''' <summary>
        ''' Its Disable_STS_Mins flag is passed to the STS minimums check on every STS-based
        ''' analysis path.
        ''' </summary>
        Public Property Stress_STS16() As Code_STS.clsStress_STS16
            Get
                Return _Stress_STS16
            End Get
            Set(ByVal value As Code_STS.clsStress_STS16)
                _Stress_STS16 = value
            End Set
        End Property

        'below returns the AISC 360 Stress parameters
        Private _Stress_AISC360_10 As Code_AISC.clsStress_AISC360_16
        ''' <summary>
        ''' The backing field name says 360-10 while the type is the 360-16 class. Every switch
        ''' selects this object through the Code_Stress_AISC360_10 key, whose stored value is
        ''' "Code_Stress_AISC36010".
        ''' </summary>
        Public Property Stress_AISC360_16() As Code_AISC.clsStress_AISC360_16
            Get
                Return _Stress_AISC360_10
            End Get
            Set(ByVal value As Code_AISC.clsStress_AISC360_16)
                _Stress_AISC360_10 = value
            End Set
        End Property
        'below returns the CICIND10 Stress parameters
        Private _Stress_CICIND10 As Code_CICIND10.clsStress_CICIND10
        ''' <summary>
        ''' Serves both the CICIND99 and CICIND10 stress keys in StdLoadCombinations, and is itself
        ''' passed to the CICIND10 dynamic ovalling check.
        ''' </summary>
        Public Property Stress_CICIND10() As Code_CICIND10.clsStress_CICIND10
            Get
                Return _Stress_CICIND10
            End Get
            Set(ByVal value As Code_CICIND10.clsStress_CICIND10)
                _Stress_CICIND10 = value
            End Set
        End Property

        'below returns the Indian Stress parameters
        Private _Stress_Indian As Code_Indian.clsStress_Indian
        Public Property Stress_Indian() As Code_Indian.clsStress_Indian
            Get
                Return _Stress_Indian
            End Get
            Set(ByVal value As Code_Indian.clsStress_Indian)
                _Stress_Indian = value
            End Set
        End Property

        Private _Fatigue_AISC9th As Fatigue_AISC9th.clsFatigue_AISC9th
        Public Property Fatigue_AISC9th() As Fatigue_AISC9th.clsFatigue_AISC9th
            Get
                Return _Fatigue_AISC9th
            End Get
            Set(ByVal value As Fatigue_AISC9th.clsFatigue_AISC9th)
                _Fatigue_AISC9th = value
            End Set
        End Property

        Private _Fatigue_AISC36010 As Fatigue_AISC360.clsFatigue_AISC36010_Collection
        ''' <summary>
        ''' Unlike the other fatigue objects this is a collection, and its FileIO and
        ''' Generate_Output take extra arguments. Perform_Analysis uses its Fatigue_Stress for the
        ''' STS-based standards and for custom AISC or STS16 stress.
        ''' </summary>
        Public Property Fatigue_AISC36010() As Fatigue_AISC360.clsFatigue_AISC36010_Collection
            Get
                Return _Fatigue_AISC36010
            End Get
            Set(ByVal value As Fatigue_AISC360.clsFatigue_AISC36010_Collection)
                _Fatigue_AISC36010 = value
            End Set
        End Property

        Private ReadOnly Property getAppDataPath() As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"
            End Get
        End Property

        'below returns the empty grid directives which all custom code workbooks will return
        Private _EmptyGridCodes As EmptyGridCodes.clsEmptyGridCodes
        Friend Property EmptyGridCodes() As EmptyGridCodes.clsEmptyGridCodes
            Get
                Return _EmptyGridCodes
            End Get
            Set(ByVal value As EmptyGridCodes.clsEmptyGridCodes)
                _EmptyGridCodes = value
            End Set
        End Property

        'below returns the variables for the seismic load module if applicable
        Private _Seismic As String
        ''' <summary>
        ''' A plain store. The mapping of "0" to Code_Seismic_None is done by the callers, not here.
        ''' </summary>
        Public Property Seismic() As String
            Get
                Return _Seismic
            End Get
            Set(ByVal value As String)
                _Seismic = value
            End Set
        End Property

        'below returns the live load variables
        Private _LiveLoad As Module_LiveLoad.clsLiveLoad
        Public Property LiveLoad() As Module_LiveLoad.clsLiveLoad
            Get
                Return _LiveLoad
            End Get
            Set(ByVal value As Module_LiveLoad.clsLiveLoad)
                _LiveLoad = value
            End Set
        End Property

        'below returns the NBCC2010 parameters
        Private _EQ_NBCC10 As Code_NBCC10.clsEQ_NBCC10
        Public Property EQ_NBCC10() As Code_NBCC10.clsEQ_NBCC10
            Get
                Return _EQ_NBCC10
            End Get
            Set(ByVal value As Code_NBCC10.clsEQ_NBCC10)
                _EQ_NBCC10 = value
            End Set
        End Property

        'below returns the NBCC2015 parameters
        Private _EQ_NBCC15 As Code_NBCC15.clsEQ_NBCC15
        Public Property EQ_NBCC15() As Code_NBCC15.clsEQ_NBCC15
            Get
                Return _EQ_NBCC15
            End Get
            Set(ByVal value As Code_NBCC15.clsEQ_NBCC15)
                _EQ_NBCC15 = value
            End Set
        End Property

        Private _Stress_Euro As Code_Euro.clsStress_Euro
        Public Property Stress_Euro() As Code_Euro.clsStress_Euro
            Get
                Return _Stress_Euro
            End Get
            Set(ByVal value As Code_Euro.clsStress_Euro)
                _Stress_Euro = value
            End Set
        End Property
        Private _Fatigue_Euro As Code_Euro.clsFatigue_Euro
        ''' <summary>
        ''' Its FatCat_Col prints a second table in Generate_Output. Its Fatigue routine is called
        ''' with the index of the primary load typed "Vortex".
        ''' </summary>
        Public Property Fatigue_Euro() As Code_Euro.clsFatigue_Euro
            Get
                Return _Fatigue_Euro
            End Get
            Set(ByVal value As Code_Euro.clsFatigue_Euro)
                _Fatigue_Euro = value
            End Set
        End Property
        Private _EQ_Euro As Code_Euro.clsEQ_Euro
        Public Property EQ_Euro() As Code_Euro.clsEQ_Euro
            Get
                Return _EQ_Euro
            End Get
            Set(ByVal value As Code_Euro.clsEQ_Euro)
                _EQ_Euro = value
            End Set
        End Property

        'below returns the Bs4076 parameters
        Private _Stress_BS4076 As Code_BS.clsStress_BS4076
        Public Property Stress_BS4076() As Code_BS.clsStress_BS4076
            Get
                Return _Stress_BS4076
            End Get
            Set(ByVal value As Code_BS.clsStress_BS4076)
                _Stress_BS4076 = value
            End Set
        End Property

        'below returns the NBCC2010 parameters
        Private _Stress_NBCC10 As Code_NBCC10.clsStress_NBCC10
        ''' <summary>
        ''' No stress key selects this object directly. StdLoadCombinations calls it when the STS16
        ''' stress key runs under the NBCC10 standard.
        ''' </summary>
        Public Property Stress_NBCC10() As Code_NBCC10.clsStress_NBCC10
            Get
                Return _Stress_NBCC10
            End Get
            Set(ByVal value As Code_NBCC10.clsStress_NBCC10)
                _Stress_NBCC10 = value
            End Set
        End Property

        'below returns the NBCC2015 parameters
        Private _Stress_NBCC15 As Code_NBCC15.clsStress_NBCC15
        ''' <summary>
        ''' Called by StdLoadCombinations when the STS16 stress key runs under the NBCC15 standard.
        ''' </summary>
        Public Property Stress_NBCC15() As Code_NBCC15.clsStress_NBCC15
            Get
                Return _Stress_NBCC15
            End Get
            Set(ByVal value As Code_NBCC15.clsStress_NBCC15)
                _Stress_NBCC15 = value
            End Set
        End Property

        Private _Vortex_ISO13705 As Code_ISO13705.clsVortex_ISO13705
        ''' <summary>
        ''' Its ovalling vibration check receives the result of WindConversion for the active wind
        ''' key.
        ''' </summary>
        Public Property Vortex_ISO13705() As Code_ISO13705.clsVortex_ISO13705
            Get
                Return _Vortex_ISO13705
            End Get
            Set(ByVal value As Code_ISO13705.clsVortex_ISO13705)
                _Vortex_ISO13705 = value
            End Set
        End Property

        Private _Stress_ISO13705 As Code_ISO13705.clsStress_ISO13705
        ''' <summary>
        ''' Its Method text chooses between the allowable-stress and limit-state routines in both
        ''' analysis methods. Only the exact string "Allowable Stress" selects the allowable-stress
        ''' pair; any other value takes the limit path.
        ''' </summary>
        Public Property Stress_ISO13705() As Code_ISO13705.clsStress_ISO13705
            Get
                Return _Stress_ISO13705
            End Get
            Set(ByVal value As Code_ISO13705.clsStress_ISO13705)
                _Stress_ISO13705 = value
            End Set
        End Property

        ''' <summary>
        ''' Reloads dtStandard from disk on each call and replaces the previous table object. The
        ''' constructor calls all six readers, so every new clsCodes, each Clone included, reads the
        ''' files again.
        ''' </summary>
        Public Sub ReadDataFromStandardXML()
            Try
                dsStandardXMLdata = New DataSet
                ' DataSet.ReadXml infers the schema from the file, so the column names used later
                ' in row filters and row indexing must exist in the XML or those calls throw.
                dsStandardXMLdata.ReadXml(StandardFilePath)

                ' Tables("Standard") returns Nothing when the file has no Standard element.
                ' Calling Copy on it then raises an exception that the Catch passes up to the
                ' caller.
                dtStandard = dsStandardXMLdata.Tables("Standard").Copy

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same steps as the standard reader, for the Fatigue table. SetFatigueCodeDetails depends
        ''' on dtFatigue being loaded by this method first.
        ''' </summary>
        Public Sub ReadDataFromFatigueXML()
            Try
                dsFatigueXMLdata = New DataSet
                dsFatigueXMLdata.ReadXml(FatigueFilePath)

                dtFatigue = dsFatigueXMLdata.Tables("Fatigue").Copy

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same steps for the Vortex table, which SetVortexCodeDetails filters.
        ''' </summary>
        Public Sub ReadDataFromVortexXML()
            Try
                dsVortexXMLdata = New DataSet
                dsVortexXMLdata.ReadXml(VortexFilePath)

                dtVortex = dsVortexXMLdata.Tables("Vortex").Copy

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same steps for the Wind table, which SetWindCodeDetails filters.
        ''' </summary>
        Public Sub ReadDataFromWindXML()
            Try
                dsWindXMLdata = New DataSet
                dsWindXMLdata.ReadXml(WindFilePath)

                dtWind = dsWindXMLdata.Tables("Wind").Copy

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same steps for the Stress table, which SetStressCodeDetails filters.
        ''' </summary>
        Public Sub ReadDataFromStressXML()
            Try
                dsStressXMLdata = New DataSet
                dsStressXMLdata.ReadXml(StressFilePath)

                dtStress = dsStressXMLdata.Tables("Stress").Copy

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same steps for the Seismic table, which SetSeismicCodeDetails filters by code or by
        ''' short description.
        ''' </summary>
        Public Sub ReadDataFromSeismicXML()
            Try
                dsSeismicXMLdata = New DataSet
                dsSeismicXMLdata.ReadXml(SeismicFilePath)

                dtSeismic = dsSeismicXMLdata.Tables("Seismic").Copy

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Applies a full selection in one call. Standard is assigned first because its setter
        ''' replaces the four criteria keys, and the explicit Wind, Vortex, Stress and Fatigue
        ''' arguments are then stored over that bundle, even when they are Nothing. Descriptions are
        ''' not refreshed here, so callers need the Set*CodeDetails methods afterwards.
        ''' </summary>
        Public Sub SetAll(ByVal _Code As String, ByVal _Seismic As String, ByVal _Wind As String, ByVal _Vortex As String, ByVal _Stress As String, ByVal _Fatigue As String)

            Standard = _Code

            ' A Nothing seismic argument leaves the current Seismic key unchanged. "0" is stored
            ' as Code_Seismic_None, and any other text is stored as given.
            If Not _Seismic Is Nothing Then
                If _Seismic.Equals("0") Then
                    Seismic = Code_Seismic_None
                Else
                    Seismic = _Seismic
                End If
            End If

            Wind = _Wind
            Vortex = _Vortex
            Stress = _Stress
            Fatigue = _Fatigue

        End Sub

        ''' <summary>
        ''' Each settings object is created first, so the switch methods and Clone can call into
        ''' them directly. The file reads and default selections follow, and any exception they
        ''' raise aborts construction.
        ''' </summary>
        Public Sub New()

            'Now start creating classes to hold default data
            _RefElevs = New Meca_RefElevs.clsRefElevs
            ' Shape factors and reference elevations are created here because Shape_Fac_Riser,
            ' Shape_Fac_LandP and Clone dereference them without checking for Nothing.
            _Shape_Factors = New Module_ShapeFactors.clsShapeFactors

            _Code_STS = New Code_STS.clsCode_STS
            _Code_CICIND99 = New Code_CICIND10.clsCICIND10
            _Code_CICIND10 = New Code_CICIND10.clsCICIND10

            _Stress_STS16 = New Code_STS.clsStress_STS16
            _Stress_CICIND10 = New Code_CICIND10.clsStress_CICIND10
            _Stress_Indian = New Code_Indian.clsStress_Indian
            _Stress_Euro = New Code_Euro.clsStress_Euro
            _Stress_BS4076 = New Code_BS.clsStress_BS4076
            _Stress_NBCC10 = New Code_NBCC10.clsStress_NBCC10
            _Stress_NBCC15 = New Code_NBCC15.clsStress_NBCC15
            _Stress_ISO13705 = New Code_ISO13705.clsStress_ISO13705
            _Stress_AISC360_10 = New Code_AISC.clsStress_AISC360_16

            _Wind_ASCE705 = New Wind_ASCE7.clsWind_ASCE705
            _Wind_ASCE710 = New Wind_ASCE7.clsWind_ASCE710
            _Wind_ASCE716 = New Wind_ASCE7.clsWind_ASCE716
            _Wind_CICIND99 = New Code_CICIND99.clsWind_CICIND99
            _Wind_CICIND10 = New Code_CICIND10.clsWind_CICIND10
            _Wind_EURO = New Code_Euro.clsWind_Euro
            _Wind_Indian = New Code_Indian.clsWind_Indian
            _Wind_BSCP3 = New Code_BS.clsWind_BSCP3
            _Wind_BS6399 = New Code_BS.clsWind_BS6399
            _Wind_UBC97 = New Wind_UBC97.clsWind_UBC97
            _Wind_NBCC10 = New Code_NBCC10.clsWind_NBCC10
            _Wind_NBCC15 = New Code_NBCC15.clsWind_NBCC15
            _Wind_Manual = New Wind_Manual.clsWind_Manual_Collection

            _Vortex_CICIND99 = New Code_CICIND99.clsVortex_CICIND99
            _Vortex_CICIND10 = New Code_CICIND10.clsVortex_CICIND10
            _Vortex_BS4076 = New Code_BS.clsVortex_BS4076
            _Vortex_Indian = New Code_Indian.clsVortex_Indian
            _Vortex_Euro = New Code_Euro.clsVortex_Euro
            _Vortex_STS16 = New Code_STS.clsVortex_STS16
            _Vortex_ISO13705 = New Code_ISO13705.clsVortex_ISO13705

            _EQ_UBC = New UBC97.clsEQ_UBC97
            _EQ_IBC12 = New EQ_IBC12.clsEQ_IBC12
            _EQ_IBC15 = New EQ_IBC15.clsEQ_IBC15
            _EQ_Indian = New Code_Indian.clsEQ_Indian
            _EQ_Manual = New Module_EQ_Manual.clsEQ_Manual
            _EQ_Response = New Module_EQ_Response.clsEQ_Response_Collection
            _EQ_Euro = New Code_Euro.clsEQ_Euro
            _EQ_NBCC10 = New Code_NBCC10.clsEQ_NBCC10
            _EQ_NBCC15 = New Code_NBCC15.clsEQ_NBCC15

            _Fatigue_AISC9th = New Fatigue_AISC9th.clsFatigue_AISC9th
            _Fatigue_AISC36010 = New Fatigue_AISC360.clsFatigue_AISC36010_Collection
            _Fatigue_CICIND10 = New Code_CICIND10.clsFatigue_CICIND10
            _Fatigue_CICIND99 = New Code_CICIND99.clsFatigue_CICIND99
            _Fatigue_DIN4133 = New Code_DIN.clsFatigue_DIN4133
            _Fatigue_Euro = New Code_Euro.clsFatigue_Euro
            _LiveLoad = New Module_LiveLoad.clsLiveLoad
            _EmptyGridCodes = New EmptyGridCodes.clsEmptyGridCodes

            'Read all XML Data from external files into class variables
            ReadDataFromStandardXML()
            ' All six tables are loaded before any Set*CodeDetails call below, because those
            ' methods filter the tables.
            ReadDataFromFatigueXML()
            ReadDataFromVortexXML()
            ReadDataFromWindXML()
            ReadDataFromStressXML()
            ReadDataFromSeismicXML()

            'set the standard code and set default for all other codes
            Standard = Code_Std_STS16
            ' StandardCodeShortDesc is still Nothing here, so the filter becomes Short_Desc='' and
            ' matches only a row with an empty short description. With no such row, the STS16
            ' bundle set just above stays in force.
            SetStandardCodeDetails()
            ' Stress now holds Code_Stress_STS16 from the bundle. This call and the next two
            ' therefore pick the STS16 stress, ASCE 7-05 wind and STS16 vortex rows, and the
            ' fatigue lookup picks the AISC 360-10 row, unless the standard lookup changed the
            ' keys.
            SetStressCodeDetails()
            SetWindCodeDetails()
            SetVortexCodeDetails()
            SetFatigueCodeDetails()
            ' Seismic and its descriptions are still Nothing at this point, so this call first
            ' sets them to Code_Seismic_None and "None" and then looks up that code's row.
            SetSeismicCodeDetails()


            If Not _Seismic Is Nothing Then
                If _Seismic.Equals("0") Then
                    Seismic = Code_Seismic_None
                    SeismicCodeShortDesc = "None"
                    SeismicCodeLongDesc = "None"
                Else
                    Seismic = _Seismic
                End If
            End If

            Stress_STS16 = New Code_STS.clsStress_STS16
            Stress_CICIND10 = New Code_CICIND10.clsStress_CICIND10
            Stress_Indian = New Code_Indian.clsStress_Indian
            Stress_Euro = New Code_Euro.clsStress_Euro
            Stress_BS4076 = New Code_BS.clsStress_BS4076
            Stress_NBCC10 = New Code_NBCC10.clsStress_NBCC10
            Stress_NBCC15 = New Code_NBCC15.clsStress_NBCC15
            Stress_ISO13705 = New Code_ISO13705.clsStress_ISO13705
            Stress_AISC360_16 = New Code_AISC.clsStress_AISC360_16

            Wind_ASCE705 = New Wind_ASCE7.clsWind_ASCE705
            Wind_ASCE710 = New Wind_ASCE7.clsWind_ASCE710
            Wind_CICIND99 = New Code_CICIND99.clsWind_CICIND99
            Wind_CICIND10 = New Code_CICIND10.clsWind_CICIND10
            Wind_EURO = New Code_Euro.clsWind_Euro
            Wind_Indian = New Code_Indian.clsWind_Indian
            Wind_BSCP3 = New Code_BS.clsWind_BSCP3
            Wind_BS6399 = New Code_BS.clsWind_BS6399
            Wind_UBC97 = New Wind_UBC97.clsWind_UBC97
            Wind_NBCC10 = New Code_NBCC10.clsWind_NBCC10
            Wind_NBCC15 = New Code_NBCC15.clsWind_NBCC15
            Wind_Manual = New Wind_Manual.clsWind_Manual_Collection
            Vortex_CICIND99 = New Code_CICIND99.clsVortex_CICIND99
            Vortex_CICIND10 = New Code_CICIND10.clsVortex_CICIND10
            Vortex_BS4076 = New Code_BS.clsVortex_BS4076
            Vortex_Indian = New Code_Indian.clsVortex_Indian
            Vortex_Euro = New Code_Euro.clsVortex_Euro
            Vortex_STS16 = New Code_STS.clsVortex_STS16
            Vortex_ISO13705 = New Code_ISO13705.clsVortex_ISO13705
            EQ_UBC = New UBC97.clsEQ_UBC97
            EQ_IBC12 = New EQ_IBC12.clsEQ_IBC12
            EQ_IBC15 = New EQ_IBC15.clsEQ_IBC15
            EQ_Indian = New Code_Indian.clsEQ_Indian
            EQ_Manual = New Module_EQ_Manual.clsEQ_Manual
            EQ_Response = New Module_EQ_Response.clsEQ_Response_Collection
            EQ_Euro = New Code_Euro.clsEQ_Euro
            EQ_NBCC10 = New Code_NBCC10.clsEQ_NBCC10
            EQ_NBCC15 = New Code_NBCC15.clsEQ_NBCC15
            'now set up the codes
            Fatigue_AISC9th = New Fatigue_AISC9th.clsFatigue_AISC9th
            Fatigue_AISC36010 = New Fatigue_AISC360.clsFatigue_AISC36010_Collection
            Fatigue_CICIND10 = New Code_CICIND10.clsFatigue_CICIND10
            Fatigue_CICIND99 = New Code_CICIND99.clsFatigue_CICIND99
            Fatigue_DIN4133 = New Code_DIN.clsFatigue_DIN4133
            Fatigue_Euro = New Code_Euro.clsFatigue_Euro


        End Sub


        ''' <summary>
        ''' Builds the copy on a freshly constructed clsCodes, so a clone also rereads all six XML
        ''' files and starts from the STS16 defaults before the values below overwrite them. Strings
        ''' are copied, most settings objects are copied through their own Clone methods, and the
        ''' Basis lists are shared.
        ''' </summary>
        Public Function Clone() As clsCodes

            Dim NewCodes As New clsCodes

            With NewCodes

                .StandardCodeShortDesc = StandardCodeShortDesc
                .WindCodeShortDesc = WindCodeShortDesc
                .StressCodeShortDesc = StressCodeShortDesc
                .VortexCodeShortDesc = VortexCodeShortDesc
                .FatigueCodeShortDesc = FatigueCodeShortDesc
                .SeismicCodeShortDesc = SeismicCodeShortDesc

                .StandardCodeLongDesc = StandardCodeLongDesc
                .WindCodeLongDesc = WindCodeLongDesc
                .StressCodeLongDesc = StressCodeLongDesc
                .VortexCodeLongDesc = VortexCodeLongDesc
                .FatigueCodeLongDesc = FatigueCodeLongDesc
                .SeismicCodeLongDesc = SeismicCodeLongDesc

                ' Gives the copy its own reference elevations. RefElevs must not be Nothing here
                ' or the clone fails.
                .RefElevs = RefElevs.Clone

                ' Standard has to come before the four keys. Its setter overwrites Stress, Wind,
                ' Vortex and Fatigue, and the next four lines restore the source values; moving
                ' them above this line would leave the copy with the standard's bundle instead.
                .Standard = Standard
                .Wind = Wind
                .Vortex = Vortex
                .Stress = Stress
                .Fatigue = Fatigue

                ' These lines copy references only, so source and copy share the same three lists.
                .Basis_Stress = Basis_Stress
                .Basis_Vortex = Basis_Vortex
                .Basis_Fatigue = Basis_Fatigue

                .Code_CICIND10 = Code_CICIND10.Clone

                .Code_STS = Code_STS.Clone

                .Wind_ASCE705 = Wind_ASCE705.Clone
                .Wind_ASCE710 = Wind_ASCE710.Clone
                .Wind_ASCE716 = Wind_ASCE716.Clone
                .Wind_CICIND99 = Wind_CICIND99.Clone
                .Wind_CICIND10 = Wind_CICIND10.Clone
                .Wind_EURO = Wind_EURO.Clone

                .Vortex_CICIND99 = Vortex_CICIND99.Clone
                .Vortex_CICIND10 = Vortex_CICIND10.Clone
                .Vortex_BS4076 = Vortex_BS4076.Clone
                .Vortex_Indian = Vortex_Indian.Clone
                .Vortex_Euro = Vortex_Euro.Clone
                .Vortex_ISO13705 = Vortex_ISO13705.Clone()
                .Vortex_STS16 = Vortex_STS16.Clone

                .EQ_UBC = EQ_UBC.Clone
                .EQ_IBC12 = EQ_IBC12.Clone()
                .EQ_IBC15 = EQ_IBC15.Clone()
                .EQ_Indian = EQ_Indian.Clone
                .EQ_Manual = EQ_Manual.Clone
                .EQ_Euro = EQ_Euro.Clone
                .EQ_Response = EQ_Response.Clone

                .Fatigue_CICIND99 = Fatigue_CICIND99.Clone
                .Fatigue_CICIND10 = Fatigue_CICIND10.Clone
                .Fatigue_DIN4133 = Fatigue_DIN4133.Clone()
                .Fatigue_Euro = Fatigue_Euro.Clone


                'wind codes
                .Wind_Indian = Wind_Indian.Clone
                .Wind_BSCP3 = Wind_BSCP3.Clone
                .Wind_BS6399 = Wind_BS6399.Clone
                .Wind_UBC97 = Wind_UBC97.Clone
                .Wind_NBCC10 = Wind_NBCC10.Clone()
                .Wind_NBCC15 = Wind_NBCC15.Clone
                .Wind_Manual = Wind_Manual.Clone()

                'stress codes
                .StressBasis = StressBasis
                .Stress_STS16 = Stress_STS16.Clone
                .Stress_CICIND10 = Stress_CICIND10.Clone
                .Stress_Indian = Stress_Indian.Clone
                .Stress_ISO13705 = Stress_ISO13705.Clone
                .Stress_Euro = Stress_Euro.Clone
                .Stress_AISC360_16 = Stress_AISC360_16.Clone

                'fatigue codes
                .Fatigue_AISC9th = Fatigue_AISC9th.Clone
                .Fatigue_AISC36010 = Fatigue_AISC36010.Clone

                'shape factors
                .Shape_Factors = Shape_Factors.Clone

                'empty grid codes
                .EmptyGridCodes = EmptyGridCodes.Clone

                'seismic
                .EQ_NBCC10 = EQ_NBCC10.Clone
                .EQ_NBCC15 = EQ_NBCC15.Clone


                'Code Basis
                .WindBasis = WindBasis
                .VortexBasis = VortexBasis
                .FatigueBasis = FatigueBasis
                .SeismicBasis = SeismicBasis

                .Seismic = Seismic
                .LiveLoad = LiveLoad.Clone()

            End With

            Return NewCodes

        End Function

        ''' <summary>
        ''' Looks up the standard row whose Short_Desc equals StandardCodeShortDesc and applies it.
        ''' The StandardCode column goes through the Standard setter first, then the Wind_Loads,
        ''' Stress_Criteria, Vortex_Shedding and Fatigue_Criteria columns override the bundle that
        ''' setter applied. Only the first matching row is used, and blank cells leave their
        ''' property unchanged.
        ''' </summary>
        Public Sub SetStandardCodeDetails()

            Try
                Dim strRowFilter As String = "Short_Desc='" & StandardCodeShortDesc & "'"
                Dim foundRows As DataRow()
                foundRows = dtStandard.Select(strRowFilter)

                ' With no matching row every property stays as it was, and no error is raised.
                If foundRows.Length > 0 Then

                    If Not foundRows(0)("StandardCode").ToString.Trim.Equals(String.Empty) Then
                        ' Assigning through the property triggers the bundle in the Standard
                        ' setter. The criteria columns are read afterwards, so a non-blank cell
                        ' wins over the bundle; for example, a row with Code_Std_STS16 and
                        ' Wind_Loads Code_Wind_ASCE710 ends with Wind = Code_Wind_ASCE710.
                        Standard = foundRows(0)("StandardCode").ToString.Trim
                    End If
                    If Not foundRows(0)("Long_Desc").ToString.Trim.Equals(String.Empty) Then
                        StandardCodeLongDesc = foundRows(0)("Long_Desc").ToString.Trim
                    End If

                    If Not foundRows(0)("Wind_Loads").ToString.Trim.Equals(String.Empty) Then
                        Wind = foundRows(0)("Wind_Loads").ToString.Trim
                    End If
                    If Not foundRows(0)("Stress_Criteria").ToString.Trim.Equals(String.Empty) Then
                        Stress = foundRows(0)("Stress_Criteria").ToString.Trim
                    End If
                    If Not foundRows(0)("Vortex_Shedding").ToString.Trim.Equals(String.Empty) Then
                        Vortex = foundRows(0)("Vortex_Shedding").ToString.Trim
                    End If
                    If Not foundRows(0)("Fatigue_Criteria").ToString.Trim.Equals(String.Empty) Then
                        Fatigue = foundRows(0)("Fatigue_Criteria").ToString.Trim
                    End If

                    If Not foundRows(0)("Seismic_Criteria").ToString.Trim.Equals(String.Empty) Then
                    Else
                        If foundRows(0)("Seismic_Criteria").ToString.Equals("0") Then
                            Seismic = Code_Seismic_None
                            SeismicCodeShortDesc = "None"
                            SeismicCodeLongDesc = "None"
                        End If
                    End If

                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Looks up the stress row whose Codes column equals the current Stress key and copies its
        ''' short description, long description and basis. For example, Stress = Code_Stress_STS16
        ''' produces the filter Codes='Code_Stress_STS16'. With no match nothing changes, and with
        ''' several matches only the first is used.
        ''' </summary>
        Public Sub SetStressCodeDetails()

            Try
                Dim strRowFilter As String = "Codes='" & Stress & "'"
                Dim foundRows As DataRow()
                foundRows = dtStress.Select(strRowFilter)

                If foundRows.Length > 0 Then

                    ' Each column is copied only when it is non-blank after trimming, so a blank
                    ' cell keeps the text left by the previously selected code.
                    If Not foundRows(0)("Short_Description").ToString.Trim.Equals(String.Empty) Then
                        StressCodeShortDesc = foundRows(0)("Short_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Long_Description").ToString.Trim.Equals(String.Empty) Then
                        StressCodeLongDesc = foundRows(0)("Long_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Basis").ToString.Trim.Equals(String.Empty) Then
                        StressBasis = foundRows(0)("Basis").ToString.Trim
                    End If

                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same lookup for wind, driven by the Wind key; it fills WindCodeShortDesc,
        ''' WindCodeLongDesc and WindBasis.
        ''' </summary>
        Public Sub SetWindCodeDetails()

            Try
                Dim strRowFilter As String = "Codes='" & Wind & "'"
                Dim foundRows As DataRow()
                foundRows = dtWind.Select(strRowFilter)

                If foundRows.Length > 0 Then

                    If Not foundRows(0)("Short_Description").ToString.Trim.Equals(String.Empty) Then
                        WindCodeShortDesc = foundRows(0)("Short_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Long_Description").ToString.Trim.Equals(String.Empty) Then
                        WindCodeLongDesc = foundRows(0)("Long_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Basis").ToString.Trim.Equals(String.Empty) Then
                        WindBasis = foundRows(0)("Basis").ToString.Trim
                    End If

                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same lookup for vortex, driven by the Vortex key; it fills the vortex descriptions and
        ''' VortexBasis.
        ''' </summary>
        Public Sub SetVortexCodeDetails()

            Try
                Dim strRowFilter As String = "Codes='" & Vortex & "'"
                Dim foundRows As DataRow()
                foundRows = dtVortex.Select(strRowFilter)

                If foundRows.Length > 0 Then

                    If Not foundRows(0)("Short_Description").ToString.Trim.Equals(String.Empty) Then
                        VortexCodeShortDesc = foundRows(0)("Short_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Long_Description").ToString.Trim.Equals(String.Empty) Then
                        VortexCodeLongDesc = foundRows(0)("Long_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Basis").ToString.Trim.Equals(String.Empty) Then
                        VortexBasis = foundRows(0)("Basis").ToString.Trim
                    End If

                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same lookup for fatigue, driven by the Fatigue key; it fills the fatigue descriptions
        ''' and FatigueBasis.
        ''' </summary>
        Public Sub SetFatigueCodeDetails()

            Try
                Dim strRowFilter As String = "Codes='" & Fatigue & "'"
                Dim foundRows As DataRow()
                foundRows = dtFatigue.Select(strRowFilter)

                If foundRows.Length > 0 Then

                    If Not foundRows(0)("Short_Description").ToString.Trim.Equals(String.Empty) Then
                        FatigueCodeShortDesc = foundRows(0)("Short_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Long_Description").ToString.Trim.Equals(String.Empty) Then
                        FatigueCodeLongDesc = foundRows(0)("Long_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Basis").ToString.Trim.Equals(String.Empty) Then
                        FatigueBasis = foundRows(0)("Basis").ToString.Trim
                    End If

                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Normalises the Seismic key and its descriptions, then copies Codes, Long_Description and
        ''' Basis from the first matching seismic row. The short description is never taken from the
        ''' table here.
        ''' </summary>
        Public Sub SetSeismicCodeDetails()

            Try
                ' The key keeps its value only when both descriptions are already filled.
                ' Otherwise all three are reset to Code_Seismic_None and "None", and a key of "0"
                ' gets the same reset.
                If Seismic Is Nothing OrElse SeismicCodeShortDesc Is Nothing OrElse SeismicCodeLongDesc Is Nothing Then
                    Seismic = Code_Seismic_None
                    SeismicCodeShortDesc = "None"
                    SeismicCodeLongDesc = "None"
                Else
                    If Seismic.Equals("0") Then
                        Seismic = Code_Seismic_None
                        SeismicCodeShortDesc = "None"
                        SeismicCodeLongDesc = "None"
                    End If
                End If

                Dim strRowFilter As String
                ' A blank key is matched against the Short_Description column; any non-blank key
                ' is matched against the Codes column.
                If Seismic Is Nothing OrElse String.IsNullOrEmpty(Seismic.Trim) Then
                    strRowFilter = "Short_Description='" & SeismicCodeShortDesc & "'"
                ElseIf Seismic Is Nothing OrElse String.IsNullOrEmpty(Seismic.Trim) Then
                    strRowFilter = "Codes='" & Seismic & "'"
                ElseIf Seismic IsNot Nothing OrElse (Not String.IsNullOrEmpty(Seismic.Trim)) Then
                    strRowFilter = "Codes='" & Seismic & "'"
                Else
                    strRowFilter = "Short_Description='" & SeismicCodeShortDesc & "'"
                End If

                Dim foundRows As DataRow()
                foundRows = dtSeismic.Select(strRowFilter)

                If foundRows.Length > 0 Then

                    ' The Codes cell is written back into Seismic, which matters on the
                    ' short-description path where the key was blank.
                    If Not foundRows(0)("Codes").ToString.Trim.Equals(String.Empty) Then
                        Seismic = foundRows(0)("Codes").ToString.Trim
                    End If

                    If Not foundRows(0)("Long_Description").ToString.Trim.Equals(String.Empty) Then
                        SeismicCodeLongDesc = foundRows(0)("Long_Description").ToString.Trim
                    End If

                    If Not foundRows(0)("Basis").ToString.Trim.Equals(String.Empty) Then
                        SeismicBasis = foundRows(0)("Basis").ToString.Trim
                    End If

                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Reads or writes the code selection in a fixed sequence: six key lines first, then each
        ''' settings object in turn, then the shape factors. Reading and writing run through the
        ''' same calls, so the order here is the file layout for both directions. After all
        ''' sections, the Set*CodeDetails methods refresh the descriptions for the loaded keys.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

            Try

                'CODES
                MecaLibrary.MecaFileIO.LineIO( _
                     objSR, objSW, ReadOrWrite, "CODES.CODE", _
                     Standard, Code_Std_STS16 _
                     )

                ' Older standard key values are mapped to current constants right after the
                ' CODES.CODE line. The Standard setter then applies that standard's bundle, and
                ' when reading, the WIND, VORTEX, STRESS and FATIGUE lines below overwrite it.
                Select Case Standard
                    Case "Code_Std_STS11"
                        Standard = Code_Std_STS16
                    Case "Code_Std_Canadian"
                        Standard = Code_Std_NBCC10
                End Select

                MecaLibrary.MecaFileIO.LineIO( _
                    objSR, objSW, ReadOrWrite, "CODES.Seismic", _
                    Seismic, Code_Seismic_None _
                    )

                ' Older files store "0" for no seismic criteria. It is turned into
                ' Code_Seismic_None with "None" descriptions before the remaining sections are
                ' handled.
                If Seismic.Equals("0") Then
                    Seismic = Code_Seismic_None
                    SeismicCodeShortDesc = "None"
                    SeismicCodeLongDesc = "None"
                End If


                MecaLibrary.MecaFileIO.LineIO( _
                    objSR, objSW, ReadOrWrite, "CODES.WIND", _
                    Wind, Code_Wind_ASCE705 _
                    )
                MecaLibrary.MecaFileIO.LineIO( _
                    objSR, objSW, ReadOrWrite, "CODES.VORTEX", _
                    Vortex, Code_Vortex_STS16 _
                    )
                ' Files that hold the older STS11 vortex key are moved to the STS16 key.
                Select Case Vortex
                    Case "Code_Vortex_STS11"
                        Vortex = Code_Vortex_STS16
                End Select

                MecaLibrary.MecaFileIO.LineIO( _
                    objSR, objSW, ReadOrWrite, "CODES.STRESS", _
                    Stress, Code_Stress_AISC360_10 _
                    )
                MecaLibrary.MecaFileIO.LineIO( _
                    objSR, objSW, ReadOrWrite, "CODES.FATIGUE", _
                    Fatigue, Code_Fatigue_AISC36010 _
                    )

                LiveLoad.FileIO(objSR, objSW, ReadOrWrite)

                'now call the individual class objects to write out their data
                Stress_STS16.FileIO(objSR, objSW, ReadOrWrite)
                ' Each settings object reads or writes its own section in the order listed.
                ' Changing the order or inserting a call changes the layout in both directions.
                Stress_AISC360_16.FileIO(objSR, objSW, ReadOrWrite)
                Stress_CICIND10.FileIO(objSR, objSW, ReadOrWrite)
                Wind_ASCE705.FileIO(objSR, objSW, ReadOrWrite)
                Wind_ASCE710.FileIO(objSR, objSW, ReadOrWrite)
                Wind_ASCE716.FileIO(objSR, objSW, ReadOrWrite)
                Wind_BS6399.FileIO(objSR, objSW, ReadOrWrite)
                Wind_BSCP3.FileIO(objSR, objSW, ReadOrWrite)
                Wind_CICIND99.FileIO(objSR, objSW, ReadOrWrite)
                Wind_CICIND10.FileIO(objSR, objSW, ReadOrWrite)
                Wind_EURO.FileIO(objSR, objSW, ReadOrWrite)
                Wind_Indian.FileIO(objSR, objSW, ReadOrWrite)
                Wind_NBCC10.FileIO(objSR, objSW, ReadOrWrite)
                Wind_NBCC15.FileIO(objSR, objSW, ReadOrWrite)
                Wind_UBC97.FileIO(objSR, objSW, ReadOrWrite)
                ' Only the manual wind table, the AISC 360-10 fatigue collection and the shape
                ' factors receive Extract, TopEl and BotEl.
                Wind_Manual.FileIO(objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)

                Vortex_STS16.FILEIO(objSR, objSW, ReadOrWrite)
                Vortex_BS4076.FileIO(objSR, objSW, ReadOrWrite)
                Vortex_CICIND99.FileIO(objSR, objSW, ReadOrWrite)
                Vortex_CICIND10.FileIO(objSR, objSW, ReadOrWrite)
                Vortex_Euro.FileIO(objSR, objSW, ReadOrWrite)
                Vortex_Indian.FileIO(objSR, objSW, ReadOrWrite)
                Vortex_ISO13705.FILEIO(objSR, objSW, ReadOrWrite)

                Fatigue_AISC9th.FILEIO(objSR, objSW, ReadOrWrite)
                Fatigue_AISC36010.FILEIO(objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Fatigue_CICIND99.FILEIO(objSR, objSW, ReadOrWrite)
                Fatigue_CICIND10.FILEIO(objSR, objSW, ReadOrWrite)
                Fatigue_DIN4133.FileIO(objSR, objSW, ReadOrWrite)
                Fatigue_Euro.FileIO(objSR, objSW, ReadOrWrite)

                EQ_Indian.FileIO(objSR, objSW, ReadOrWrite)
                EQ_UBC.FileIO(objSR, objSW, ReadOrWrite)
                EQ_Manual.FileIO(objSR, objSW, ReadOrWrite)
                EQ_IBC12.FileIO(objSR, objSW, ReadOrWrite)
                EQ_IBC15.FileIO(objSR, objSW, ReadOrWrite)
                EQ_Response.FileIO(objSR, objSW, ReadOrWrite)
                EQ_NBCC10.FileIO(objSR, objSW, ReadOrWrite)
                EQ_NBCC15.FileIO(objSR, objSW, ReadOrWrite)
                EQ_Euro.FileIO(objSR, objSW, ReadOrWrite)
                LiveLoad.FileIO(objSR, objSW, ReadOrWrite)

                Shape_Factors.FileIO("R0", objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)

                ' Called last so that the descriptions and basis texts follow the keys just read
                ' or written.
                SetWindCodeDetails()
                SetVortexCodeDetails()
                SetStressCodeDetails()
                SetSeismicCodeDetails()
                SetFatigueCodeDetails()


            Catch ex As Exception

                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns the shape factor at one element elevation. The value is chosen in stages, each
        ''' later stage overriding the earlier ones: a user override table or the active wind code,
        ''' then a strake shape, then a vertical stiffener shape, then zero at or below the
        ''' enclosure elevation. A wind key with no case here, such as CICIND99 or UBC97, leaves the
        ''' result at 0 unless a later stage sets it.
        ''' </summary>
        Public Function Shape_Fac_Riser(ByVal Elev As Double, ByVal OD As Double, ByVal Stack_Ht As Double, ByVal RefElevs As Meca_RefElevs.clsRefElevs, ByVal RisElems As Riser_Elements.clsRisElem_Collection, ByVal IsRiser As Boolean, ByVal Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Vertical_Stiffs As VerStiff_Module.clsVerStiff_Collection) As Double

            Try
                'if the shape factors have been overridden then apply them here
                If Shape_Factors.Override_Riser Then

                    ' With Override_Riser set, the user table is read by elevation alone and the
                    ' wind code is not consulted. The strake, stiffener and enclosure stages still
                    ' apply.
                    Shape_Fac_Riser = Shape_Factors.Find_Riser_Shape_Fac(Elev)

                Else

                    'if the shape factor hasnt been overriden then go get them
                    Select Case Wind
                        ' Each case stores RisElems on the code object before calling its
                        ' shape-factor routine; new cases follow the same order.
                        Case Code_Wind_ASCE705

                            Wind_ASCE705.FEA.RisElems = RisElems
                            ' The ASCE routines receive the height measured from the base
                            ' reference, Elev plus RefElevs.Base_Dist. For example, Elev 40 with
                            ' Base_Dist 5 gives 45.
                            Shape_Fac_Riser = Wind_ASCE705.Calc_Shape_Factor_Round( _
                                OD, Stack_Ht, _
                                Elev + RefElevs.Base_Dist _
                                )

                        Case Code_Wind_ASCE710
                            Wind_ASCE710.RisElems = RisElems
                            Shape_Fac_Riser = Wind_ASCE710.Calc_Shape_Factor_Round( _
                                OD, Stack_Ht, _
                                Elev + RefElevs.Base_Dist _
                                )

                        Case Code_Wind_ASCE716
                            Wind_ASCE716.RisElems = RisElems
                            Shape_Fac_Riser = Wind_ASCE716.Calc_Shape_Factor_Round( _
                                OD, Stack_Ht, _
                                Elev + RefElevs.Base_Dist _
                                )

                        Case Code_Wind_CICIND10
                            Wind_CICIND10.FEA.RisElems = RisElems
                            ' CICIND10 receives elevation and diameter converted with the
                            ' Unit_Elev and Unit_Len_Big metric factors, while several codes below
                            ' multiply by the literal 0.304801.
                            Shape_Fac_Riser = Wind_CICIND10.Cd( _
                                Elev * Unit_Elev.Metric_Per_English, _
                                OD * Unit_Len_Big.Metric_Per_English)

                        ' The Indian routine takes no arguments here, only the element collection
                        ' stored just above.
                        Case Code_Wind_INDIAN
                            Wind_Indian.FEA.RisElems = RisElems
                            Shape_Fac_Riser = Wind_Indian.Calc_Shape_Fac

                        ' The NBCC calls pass the elevation as given and multiply only the
                        ' diameter by 0.304801.
                        Case Code_Wind_NBCC10
                            Wind_NBCC10.FEA.RisElems = RisElems
                            Shape_Fac_Riser = Wind_NBCC10.Calc_Shape_Fac(Elev, OD * 0.304801)

                        Case Code_Wind_NBCC15
                            Wind_NBCC15.FEA.RisElems = RisElems
                            Shape_Fac_Riser = Wind_NBCC15.Calc_Shape_Fac(Elev, OD * 0.304801)

                        ' EURO passes stack height, elevation and diameter, each scaled by
                        ' 0.304801, together with the element collection and Nothing as the last
                        ' argument.
                        Case Code_Wind_EURO
                            Wind_EURO.FEA.RisElems = RisElems
                            Shape_Fac_Riser = Wind_EURO.Calc_Cf( _
                                                           Stack_Ht * 0.304801, _
                                                               Elev * 0.304801, _
                                                               OD * 0.304801, _
                                                               RisElems, _
                                                               Nothing)

                        ' BS6399 takes single-precision values, so the scaled elevation and
                        ' diameter are narrowed with CSng before the call.
                        Case Code_Wind_BS6399
                            Wind_BS6399.FEA.RisElems = RisElems
                            Shape_Fac_Riser = Wind_BS6399.Calc_Cpe( _
                                CSng(Elev * 0.304801), _
                                CSng(OD * 0.304801), _
                                True)

                        Case Code_Wind_BSCP3
                            Wind_BSCP3.FEA.RisElems = RisElems
                            Shape_Fac_Riser = Wind_BSCP3.Calc_Shape_Fac( _
                                Elev * 0.304801, _
                                OD * 0.304801)

                        ' Manual wind derives the factor from the diameter alone, passed unscaled.
                        Case Code_Wind_Manual
                            Wind_Manual.FEA.RisElems = RisElems
                            Shape_Fac_Riser = Wind_Manual.Calc_Shape_Fac(OD)
                    End Select
                End If

                'UserSpec. strake shapefactors override the default shape for a Riser Only!!
                If IsRiser And Damp_Criteria.Strakes.IsStraked(Elev) And Damp_Criteria.Vortex_Device = "Strakes" Then
                    ' Applies only when the element is a riser, the strake set covers this
                    ' elevation and the damping device text is exactly "Strakes". The first strake
                    ' entry's shape is then used at every straked elevation.
                    Shape_Fac_Riser = Damp_Criteria.Strakes(0).Shape
                End If

                'vertical stiff shapefactors override the default shape for a Riser Only!!
                If IsRiser And Not Vertical_Stiffs Is Nothing Then
                    ' Stiffener ranges are half-open, so an element matches when Bot_Elev < Elev
                    ' <= Top_Elev. For example, a stiffener from 10 to 20 covers Elev 20 but not
                    ' Elev 10. The loop stops at the first matching stiffener.
                    For Each stiff As VerStiff_Module.clsVerStiff In Vertical_Stiffs
                        If Elev <= stiff.Top_Elev And Elev > stiff.Bot_Elev Then
                            ' A zero or negative Shape_Fac on the matching stiffener keeps the
                            ' factor from the earlier stages, and the loop still ends there.
                            If stiff.Shape_Fac > 0 Then
                                Shape_Fac_Riser = stiff.Shape_Fac
                            End If
                            Exit For
                        End If
                    Next
                End If

                'The enclosure can wipe out wind load on the multipod if desired by directly calling this routine.  But we also
                'need to check this in the wind overrides and set the wind load individually for each pod.  So we need to take care
                'of it here also
                If RefElevs.Encl_Elev > 0 Then
                    ' An enclosure elevation above zero zeroes the factor at and below it,
                    ' overriding every earlier stage. For example, Encl_Elev 30 makes Elev 30 and
                    ' Elev 12 return 0, while Elev 31 keeps its value.
                    If Elev <= RefElevs.Encl_Elev Then
                        Shape_Fac_Riser = 0
                    End If
                End If

                'return to sender....
                Return Shape_Fac_Riser

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the LandP factor from Shape_Factors, or 0 for elevations inside an enclosure.
        ''' </summary>
        Public Function Shape_Fac_LandP(ByVal Elev As Double) As Double

            Try

                'fix the elevation - it may be off slightly
                If ElevMatch(CSng(Elev), CSng(RefElevs.Encl_Elev)) Then
                    ' ElevMatch compares the two values as Single. On a match the elevation is
                    ' snapped to the enclosure level, so the <= test below counts a near-equal
                    ' elevation as enclosed.
                    Elev = RefElevs.Encl_Elev
                End If

                ' An Encl_Elev of 0 or less means no enclosure, and every elevation gets
                ' Shape_Factors.LandP.
                If RefElevs.Encl_Elev > 0 Then
                    If Elev <= RefElevs.Encl_Elev Then
                        Shape_Fac_LandP = 0
                    Else
                        Shape_Fac_LandP = Shape_Factors.LandP
                    End If
                Else
                    Shape_Fac_LandP = Shape_Factors.LandP
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Builds the "Design Codes" report section. Stress criteria are always printed. In a
        ''' lifting analysis the wind, vortex, fatigue and seismic blocks are replaced by lifting
        ''' criteria read from Lift, so Lift must be supplied whenever LiftAnal is True. Most code
        ''' blocks call UserInput_Setup on the settings object before asking its UserInput for
        ''' output.
        ''' </summary>
        Public Function Generate_Output(ByVal Units As String, ByRef TOC As clsTOC_Collection, ByVal LiftAnal As Boolean, Optional ByVal Lift As Module_Lift.clsLift = Nothing) As clsOutput_Collection
            Dim Output As New clsOutput_Collection

            Try

                Dim SubIndent As Integer = 5

                Output.AddBlank()

                'Check Code Data for the "code" call out
                Output.AddHdr("Design Codes", "Design Codes", "", _
                    "NEUTRAL", HorizontalAlignment.Center, , , FontStyle.Bold)
                Output.AddBlank()

                ' The standard line is left out in lifting analyses. For Code_Std_Custom the
                ' warning text is followed directly by StandardCodeLongDesc.
                If Standard = Code_Std_Custom Then
                    If LiftAnal = False Then
                        Output.AddLine("Customized Codes Selected, Designer responsible for verifying compatibilty of Codes Selected" & StandardCodeLongDesc, _
                                  ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    End If
                Else
                    If LiftAnal = False Then
                        Output.AddLine("Comprehensive Design Standard: " & StandardCodeLongDesc, _
                                  ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    End If
                End If

                Output.AddBlank()

                Output.AddLine("Stress Criteria:  " & StressCodeLongDesc, _
                               ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                Output.AddBlank()
                ' Stress keys without a case here, such as Euro, ISO13705 and CICIND99, print only
                ' the header line above.
                Select Case Stress
                    Case Code_Stress_STS16
                        Stress_STS16.UserInput_Setup(Units)
                        Output.Add(Stress_STS16.UserInput.Output(Units, SubIndent, False, False, ""))
                    Case Code_Stress_BS4076
                        Stress_BS4076.UserInput_Setup()
                        Output.Add(Stress_BS4076.UserInput.Output(Units, SubIndent, False, False, ""))
                    Case Code_Stress_CICIND10
                        Stress_CICIND10.UserInput_Setup(Units)
                        Output.Add(Stress_CICIND10.UserInput.Output(Units, SubIndent, False, False, ""))
                    Case Code_Stress_Indian
                        Stress_Indian.UserInput_Setup(Units)
                        Output.Add(Stress_Indian.UserInput.Output(Units, SubIndent, False, False, ""))
                    Case Code_Stress_AISC360_10
                        Stress_AISC360_16.UserInput_Setup(Units)
                        Output.Add(Stress_AISC360_16.UserInput.Output(Units, SubIndent, False, False, ""))
                        ' AISC output adds a red note, consistent with the AISC custom analysis
                        ' path, which runs no ring or ovalling checks.
                        Output.AddLine("AISC does not check circumferential stress, stiffening rings or ovaling.", Color.Red, _
                                       HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Case Else

                End Select
                Output.AddBlank()

                Dim WindCode As String

                If LiftAnal = False Then

                    Output.AddLine("Wind Load Criteria:  " & WindCodeLongDesc, _
                                   ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Output.AddBlank()

                    ' A copy of the key is switched on; unknown values print a "No valid wind
                    ' criteria" line instead of an input table.
                    WindCode = Wind
                    Select Case WindCode
                        Case Code_Wind_ASCE705
                            Wind_ASCE705.UserInput_Setup(Units)
                            Output.Add(Wind_ASCE705.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_CICIND99
                            Wind_CICIND99.UserInput_Setup(Units)
                            Output.Add(Wind_CICIND99.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_CICIND10
                            Wind_CICIND10.UserInput_Setup(Units)
                            Output.Add(Wind_CICIND10.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_INDIAN
                            Wind_Indian.UserInput_Setup()
                            Output.Add(Wind_Indian.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_BSCP3
                            Wind_BSCP3.UserInput_Setup()
                            Output.Add(Wind_BSCP3.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_BS6399
                            Wind_BS6399.UserInput_Setup(Units)
                            Output.Add(Wind_BS6399.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_UBC97
                            Wind_UBC97.UserInput_Setup(Units)
                            Output.Add(Wind_UBC97.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_NBCC10
                            Wind_NBCC10.UserInput_Setup(Units)
                            Output.Add(Wind_NBCC10.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_NBCC15
                            Wind_NBCC15.UserInput_Setup(Units)
                            Output.Add(Wind_NBCC15.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_ASCE710
                            Wind_ASCE710.UserInput_Setup(Units)
                            Output.Add(Wind_ASCE710.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_Manual
                            Wind_Manual.UserInput_Setup()
                            Output.Add(Wind_Manual.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_EURO
                            Wind_EURO.UserInput_Setup(Units)
                            Output.Add(Wind_EURO.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Wind_ASCE716
                            Wind_ASCE716.UserInput_Setup(Units)
                            Output.Add(Wind_ASCE716.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Else
                            Output.AddLine("     No valid wind criteria was specified", Nothing, _
                                           HorizontalAlignment.Left, 12, FontStyle.Regular)
                            Output.AddBlank()
                    End Select

                    'now do the same thing for vortex shedding criteria
                    Output.AddBlank()
                    Output.AddLine("Vortex Shedding Criteria:  " & VortexCodeLongDesc, _
                                   ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Output.AddBlank()

                    Select Case Vortex
                        Case Code_Vortex_ISO13705
                            Vortex_ISO13705.UserInput_Setup(Units)
                            Output.Add(Vortex_ISO13705.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Vortex_BS4076
                            Vortex_BS4076.UserInput_Setup()
                            Output.Add(Vortex_BS4076.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Vortex_CICIND10
                            Vortex_CICIND10.UserInput_Setup(Units)
                            Output.Add(Vortex_CICIND10.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Vortex_Euro
                            Vortex_Euro.UserInput_Setup(Units)
                            Output.Add(Vortex_Euro.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Vortex_Indian
                            Vortex_Indian.UserInput_Setup(Units)
                            Output.Add(Vortex_Indian.UserInput.Output(Units, SubIndent, False, False, ""))
                        ' The NBCC vortex keys and the disable key print only the header line.
                        Case Code_Vortex_NBCC10, Code_Vortex_NBCC15

                        Case Code_Vortex_STS16
                            Vortex_STS16.UserInput_Setup(Units)
                            Output.Add(Vortex_STS16.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Vortex_Disable

                        Case Else

                    End Select

                    'now do the same thing for fatigue criteria
                    Output.AddBlank()
                    Output.AddLine("Fatigue Criteria:  " & FatigueCodeLongDesc, _
                                   ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Select Case Fatigue
                        Case Code_Fatigue_AISC9th
                            Fatigue_AISC9th.UserInput_Setup(Units)
                            Output.Add(Fatigue_AISC9th.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Fatigue_AISC36010
                            ' AISC 360-10 fatigue prints through its collection's own
                            ' Generate_Output, and no UserInput_Setup call precedes it.
                            Output.Add(Fatigue_AISC36010.Generate_Output(Units))
                        Case Code_Fatigue_CICIND10
                            Fatigue_CICIND10.UserInput_Setup(Units)
                            Output.Add(Fatigue_CICIND10.UserInput.Output(Units, SubIndent, False, False, ""))
                            ' CICIND10 and Euro fatigue add a second table for their category
                            ' lists after the input block.
                            Output.Add(Fatigue_CICIND10.CICIND_Cat.Generate_Output(Units))
                        Case Code_Fatigue_Euro
                            Fatigue_Euro.UserInput_Setup(Units)
                            Output.Add(Fatigue_Euro.UserInput.Output(Units, SubIndent, False, False, ""))
                            Output.Add(Fatigue_Euro.FatCat_Col.Generate_Output(Units))
                        Case Code_Fatigue_None
                            'do nothing for the time being
                        Case Else
                            'do nothing for the time being
                    End Select

                    'now do the same thing for seismic criteria
                    Output.AddBlank()
                    Output.AddLine("Seismic Criteria:  " & SeismicCodeLongDesc, _
                                   ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Select Case Seismic
                        Case Code_Seismic_IBC12
                            EQ_IBC12.UserInput_Setup(Units)
                            Output.Add(EQ_IBC12.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Seismic_IBC15
                            EQ_IBC15.UserInput_Setup(Units)
                            Output.Add(EQ_IBC15.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Seismic_Indian
                            EQ_Indian.UserInput_Setup(Units)
                            Output.Add(EQ_Indian.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Seismic_NBCC10
                            EQ_NBCC10.UserInput_Setup()
                            Output.Add(EQ_NBCC10.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Seismic_NBCC15
                            EQ_NBCC15.UserInput_Setup()
                            Output.Add(EQ_NBCC15.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Seismic_Response
                            ' Response-spectrum output comes from the collection's
                            ' Generate_Output, not from a UserInput table.
                            Output.Add(EQ_Response.Generate_Output())
                        Case Code_Seismic_None
                            'no seismic for this case
                        Case Code_Fatigue_None
                            'no seismic for this case
                        Case Code_Seismic_UBC
                            EQ_UBC.UserInput_Setup()
                            Output.Add(EQ_UBC.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Seismic_Manual
                            EQ_Manual.UserInput_Setup(Units)
                            Output.Add(EQ_Manual.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Code_Seismic_Euro
                            EQ_Euro.UserInput_Setup(Units)
                            Output.Add(EQ_Euro.UserInput.Output(Units, SubIndent, False, False, ""))
                        Case Else
                            'do nothing for the time being
                    End Select

                Else

                    Output.AddLine("Lifting Criteria:", ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Output.AddBlank()
                    ' Each lifting line passes a tag, a caption, the Lift value, "ENGLISH" and a
                    ' unit object, in the same pattern as the other report entries.
                    With Lift
                        Output.Add("Impact", "Impact Factor", .ImpactFac, _
                                   "ENGLISH", Unit_None2)
                        Output.Add("Lift_El", "Elevation of Lifting Point", .LiftUpr, _
                                   "ENGLISH", Unit_Elev2)
                        Output.Add("Tail_El", "Elevation of Tailing Point", .LiftLwr, _
                                   "ENGLISH", Unit_Elev2)
                        Output.Add("Offset", "Radial Offset for Tailing Lug point from Ctr Line to Tail Pt", .LwrRadOffset, _
                                                              "ENGLISH", Unit_Len_Big)
                        Output.Add("SF", "Stress Factor of Safety", .StressFac, _
                                                              "ENGLISH", Unit_None3)
                        Output.Add("Defl_Beam", "Deflection Limit between Lifting Points:  L / ", .DeflBeam, _
                                                                          "ENGLISH", Unit_None1)
                        Output.Add("Defl_Cant", "Deflection Limit for Cantilevers:         L / ", .DeflCant, _
                                                                          "ENGLISH", Unit_None1)
                        Output.Add("Defl_Impact", "Consider Impact loading for deflection check?", Boolean_To_String(.UseImpact), _
                                                              "ENGLISH", Unit_String)
                        ' LiftAngles values 1 to 4 choose the described angle set; any other value
                        ' prints no angle line.
                        Select Case .LiftAngles
                            Case 1
                                Output.AddLine("Check stack for horizontal lift position only", Nothing, _
                                               HorizontalAlignment.Left, 12, FontStyle.Regular)
                            Case 2
                                Output.AddLine("Check Stack for 0, 45 and 90 degrees", Nothing, _
                                               HorizontalAlignment.Left, 12, FontStyle.Regular)
                            Case 3
                                Output.AddLine("Check Stack for 0 to 90 Deg in 10 Deg increments", Nothing, _
                                               HorizontalAlignment.Left, 12, FontStyle.Regular)
                            Case 4
                                Output.AddLine("Check Stack for 0 to 90 Deg in 5 Deg Increments", Nothing, _
                                               HorizontalAlignment.Left, 12, FontStyle.Regular)
                        End Select
                    End With
                End If

                Output.AddBlank()
                Return Output

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Builds the standard load combinations. The collection starts with four description
        ''' lines, and the stress key then chooses which settings object fills it. This method then
        ''' appends an operating-pressure combination and at most one static vortex combination;
        ''' Damp_Criteria is modified when its device text is "0".
        ''' </summary>
        Public Function StdLoadCombinations _
            (ByVal IsGuyed As Boolean, ByVal IsHot As Boolean, _
            ByVal Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, _
            ByVal IsPressure As Boolean, _
            ByVal PrimaryLoads As Meca_Loading.clsLoadPrimary_Collection) As Meca_Loading.clsLoadCombo_Collection

            Dim Combo As New Meca_Loading.clsLoadCombo_Collection

            Try

                With Combo.Description

                    ' Nothing values concatenate as empty text, so a missing basis shows as "()"
                    ' after the short description.
                    .Add("Stress Criteria:  " & StressCodeShortDesc & " (" & StressBasis & ")")
                    .Add("Wind Criteria:    " & WindCodeShortDesc & " (" & WindBasis & ")")
                    .Add("Seismic Criteria: " & SeismicCodeShortDesc & " (" & SeismicBasis & ")")
                    .Add("")
                End With

                Select Case Stress
                    Case Code_Stress_CICIND99
                        ' The CICIND99 and CICIND10 stress keys both use Stress_CICIND10. CInt
                        ' turns IsGuyed into -1 for True and 0 for False, and Seismic and this
                        ' object are passed along.
                        Stress_CICIND10.StdLoadCombinations(Combo, CInt(IsGuyed), IsHot,
                                                            Damp_Criteria, Seismic, Me)

                    Case Code_Stress_CICIND10
                        Stress_CICIND10.StdLoadCombinations(Combo, CInt(IsGuyed), IsHot,
                                                            Damp_Criteria, Seismic, Me)

                    ' Under the STS16 stress key, the NBCC standards switch to their own
                    ' combination builders. Otherwise the STS16 combinations are built with a
                    ' Disable_STS_Wind flag decided below.
                    Case Code_Stress_STS16
                        Dim Disable_STS_Wind As Boolean
                        If Standard = Code_Std_NBCC10 Then
                            Stress_NBCC10.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                            Damp_Criteria, Me)
                        ElseIf Standard = Code_Std_NBCC15 Then
                            Stress_NBCC15.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                               Damp_Criteria, Me)
                        Else
                            ' The ASCE 7-05 object's own flag is used when the standard is STS16
                            ' or the wind key is ASCE 7-05; every other wind key sets the flag to
                            ' True. For example, a custom standard with Code_Wind_EURO passes
                            ' True.
                            If Standard = Code_Std_STS16 Or Wind = Code_Wind_ASCE705 Then
                                Disable_STS_Wind = Wind_ASCE705.Disable_STS_Wind
                            ElseIf Wind = Code_Wind_ASCE710 Then
                                Disable_STS_Wind = True
                            Else
                                Disable_STS_Wind = True
                            End If
                            Stress_STS16.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                             Damp_Criteria, Me, Disable_STS_Wind)
                        End If
                    Case Code_Stress_AISC360_10
                        Stress_AISC360_16.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                            Damp_Criteria, Me)
                    Case Code_Stress_Indian
                        Stress_Indian.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                            Damp_Criteria, Me)
                    Case Code_Stress_BS4076
                        Stress_BS4076.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                            Damp_Criteria, Me)
                    Case Code_Stress_ISO13705
                        Stress_ISO13705.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                            Damp_Criteria, Me)
                    ' Euro combinations receive True as an extra argument.
                    Case Code_Stress_Euro
                        Stress_Euro.StdLoadCombinations(Combo, IsGuyed, IsHot,
                                                            Damp_Criteria, Me, True)
                    Case Else
                        'do nothing for the time being
                End Select

                Dim PrimLoad As Meca_Loading.clsLoadPrimary
                ' Find_LoadType gives Nothing when no primary load has type "Oper"; that result
                ' decides whether an operating load exists.
                PrimLoad = PrimaryLoads.Find_LoadType("Oper")
                Dim Ope_Exists As Boolean
                If PrimLoad IsNot Nothing Then
                    Ope_Exists = True
                Else
                    Ope_Exists = False
                End If


                Dim FacVec As New Meca_Loading.clsLoadFac_Collection
                ' D+O+P is added when pressure is on or an operating load exists, with unit
                ' factors on the dead, operating and pressure loads. A clone of FacVec is passed
                ' because FacVec itself is cleared and refilled for later combinations.
                If IsPressure = True Or Ope_Exists Then
                    'add load combination (D + O + P)

                    FacVec.Clear()
                    FacVec.AddDead(1)
                    FacVec.AddOper(1)
                    FacVec.Add("Pressure", 1)
                    Combo.AddGuyorSelf("D+O+P", True, False, 1, FacVec.Clone, IsGuyed)

                End If

                'vortex shedding load combinations for static analysis

                If Damp_Criteria.Vortex_Device = "0" Then Damp_Criteria.Vortex_Device = "None"

                ' Straked stacks get no static vortex combination. Any other device, including
                ' "None", falls through to the vortex key.
                Select Case Damp_Criteria.Vortex_Device

                    Case "Strakes"

                    Case Else

                        ' Only the STS16, CICIND10, Indian and Euro vortex keys add a combination.
                        ' BS4076 and ISO13705 add none, and neither do keys without a case.
                        Select Case Vortex
                            Case Code_Vortex_STS16

                                FacVec.Clear()
                                FacVec.AddDead(1)
                                FacVec.AddVortex(1)
                                Dim Overstrength As Double
                                ' The fourth argument of AddGuyorSelf carries this factor: 1.5 for
                                ' STS16, 1.1 for CICIND10 and Indian, and 1 for Euro.
                                Overstrength = 1.5  'how do we specify this variable?
                                Combo.AddGuyorSelf("D+V", True, False, _
                                                   Overstrength, _
                                                   FacVec.Clone, IsGuyed)

                            Case Code_Vortex_CICIND10

                                FacVec.Clear()
                                FacVec.AddDead(1)
                                FacVec.AddVortex(1)
                                Combo.AddGuyorSelf("D+V", True, False, _
                                             1.1, FacVec.Clone, IsGuyed)

                            Case Code_Vortex_Indian

                                ' Indian vortex factors dead load by 0.9 and vortex by 1.6,
                                ' matching the combination name "0.9*D+1.6*V".
                                FacVec.AddDead(0.9)
                                FacVec.AddVortex(1.6)
                                Combo.AddGuyorSelf("0.9*D+1.6*V", True, False, _
                                             1.1, FacVec.Clone, IsGuyed)

                            Case Code_Vortex_Euro

                                FacVec.AddDead(1)
                                FacVec.AddVortex(1)
                                Combo.AddGuyorSelf("D+V", True, False, _
                                             1, FacVec.Clone, IsGuyed)

                            Case Code_Vortex_BS4076, Code_Vortex_ISO13705


                        End Select

                End Select

                Return Combo

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Runs the code checks after the FEA solution and gathers their report tables.
        ''' Stiffening-ring output always comes first. The Standard key then picks a fixed sequence
        ''' of minimums, ring, ovalling, allowable-stress and fatigue checks that are appended to
        ''' the returned collection, while actual-stress tables go to Output_Stress, which every
        ''' branch uses, so callers must pass it. Custom and unlisted standards select by the Stress
        ''' key instead.
        ''' </summary>
        Public Function Perform_Analysis _
            (ByRef FEA As Meca_RisFEA.clsRisFEA, _
            ByVal PrimaryLoads As Meca_Loading.clsLoadPrimary_Collection, _
            ByVal ComboLoads As Meca_Loading.clsLoadCombo_Collection, _
            ByVal List_WindPress As ArrayList, _
            ByRef DesignTips As Meca_DesignTips.clsDesignTip_Collection, _
            ByRef WorstRisStresses As Module_WorstRisStress.clsWorstRisStress_Collection, _
            ByVal DynMode_Vortex As Meca_FEA.clsDynMode, _
            ByRef TOC As clsTOC_Collection, _
            ByVal Units As String, _
            ByVal NonLinearAnalysis As Boolean, _
            Optional ByRef Output_Stress As MecaOutput.clsOutput_Collection = Nothing _
            ) As MecaOutput.clsOutput_Collection

            Perform_Analysis = New MecaOutput.clsOutput_Collection

            Try

                ' Output order here is report order, so a new check has to be added where its
                ' table should appear.
                Perform_Analysis.Add(FEA.RisStiffRings.Generate_Output(Units, TOC, True))

                Select Case Me.Standard

                    ' STS16 and both NBCC standards share the STS path: STS minimums, static ring
                    ' check, ovalling vibration with the ASCE 7-05 object, allowable stress, AISC
                    ' 360-10 fatigue and actual stress.
                    Case Code_Std_STS16, Code_Std_NBCC10, Code_Std_NBCC15
                        Perform_Analysis.Add(Me.Code_STS.Minimums( _
                                                 FEA.RisElems, FEA.Config.Corroded, _
                                                 Units, TOC, DesignTips, Stress_STS16.Disable_STS_Mins))

                        Perform_Analysis.Add( _
                            Stress_STS16.Stiff_Ring_Static(FEA.RisElems, FEA.RisStiffRings, List_WindPress, _
                            ComboLoads.ASD, False, FEA.Config, Units, TOC))

                        Perform_Analysis.Add( _
                            Vortex_STS16.Oval_Vibrations(FEA, ComboLoads.ASD, Wind_ASCE705, Units, TOC))

                        Perform_Analysis.Add( _
                            Stress_STS16.Allow_Stress( _
                            FEA.RisElems, FEA.Config.Corroded, FEA.Config.Hot, Units, TOC, ComboLoads.ASD))

                        ' The fatigue routine receives the index of the primary load typed "Vortex
                        ' Fatigue" together with the whole load list.
                        Perform_Analysis.Add( _
                            Fatigue_AISC36010.Fatigue_Stress( _
                            FEA, PrimaryLoads.Find_LoadType_Index("Vortex Fatigue"), PrimaryLoads, _
                            Units, DynMode_Vortex, WorstRisStresses, TOC))

                        Output_Stress.Add( _
                            Stress_STS16.Actual_Stress( _
                            FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                 Units, WorstRisStresses, TOC, False))

                    Case Code_Std_CICIND10

                        Perform_Analysis.Add( _
                            Stress_CICIND10.Ovalling_Static( _
                                FEA, RefElevs, Wind_CICIND10, Units, TOC))
                        Perform_Analysis.Add( _
                            Vortex_CICIND10.Ovalling_Dynamic( _
                            FEA, RefElevs, Stress_CICIND10, Units, TOC))

                        Perform_Analysis.Add(Stress_CICIND10.Allow_Stress( _
                                FEA, RefElevs, Units, TOC))
                        Dim FatigueIndex As Integer = PrimaryLoads.Find_LoadType_Index("Vortex Fatigue")
                        ' The CICIND10 vortex object chooses between the full fatigue method and
                        ' the reduced one, and the reduced one also reads WorstRisStresses.
                        If Vortex_CICIND10.Use_Full Then
                            Perform_Analysis.Add(Fatigue_CICIND10.Fatigue_Full( _
                                    FEA, Vortex_CICIND10, DynMode_Vortex, Units, TOC))
                        Else
                            Perform_Analysis.Add(Fatigue_CICIND10.Fatigue_Reduced( _
                                    FEA, Vortex_CICIND10, WorstRisStresses, DynMode_Vortex, Units, TOC))
                        End If

                        Output_Stress.Add( _
                        Stress_CICIND10.Actual_Stress( _
                        FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                             Units, WorstRisStresses, TOC, False))

                    Case Code_Std_Indian

                        Perform_Analysis.Add(Stress_Indian.Stiff_Rings(FEA, False, Units, TOC))

                        Perform_Analysis.Add( _
                            Stress_Indian.Allow_Stress(FEA, Units, TOC))

                        Output_Stress.Add(Stress_Indian.Actual_Stress( _
                                FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                 Units, WorstRisStresses, TOC, False))

                    ' The BSCP3 and BS6399 standards share the BS4076 stress object.
                    Case Code_Std_BSCP3, Code_Std_BS6399

                        Perform_Analysis.Add(Stress_BS4076.Stiff_Rings(FEA, False, Units, TOC))

                        Perform_Analysis.Add( _
                            Stress_BS4076.Allow_Stress(FEA, Units, TOC))

                        Output_Stress.Add(Stress_BS4076.Actual_Stress( _
                                FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                 Units, WorstRisStresses, TOC, False))

                    Case Code_Std_ISO13705
                        ' WindPress() returns Nothing for CICIND99 and UBC97 wind, and
                        ' WindConversion() returns Nothing for CICIND99 and UBC97. Those values
                        ' are passed on unchanged.
                        Perform_Analysis.Add(Stress_ISO13705.Stiff_Rings_Static(FEA, False, Me.WindPress(), Units, TOC))

                        Perform_Analysis.Add(Vortex_ISO13705.Oval_Vibrations(FEA, True, WindConversion(), Units, TOC))

                        ' For both allowable and actual stress, the ISO 13705 object's Method
                        ' selects the ASD pair of routines for "Allowable Stress" and the
                        ' limit-state pair otherwise.
                        If Stress_ISO13705.Method = "Allowable Stress" Then

                            Perform_Analysis.Add(Stress_ISO13705.Allow_Stress_ASD(FEA, Units, TOC))

                            Output_Stress.Add(Stress_ISO13705.Actual_Stress_ASD( _
                                  FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                   Units, WorstRisStresses, TOC, False))
                        Else

                            Perform_Analysis.Add(Stress_ISO13705.Allow_Stress_Limit(FEA, Units, TOC))

                            Output_Stress.Add(Stress_ISO13705.Actual_Stress_Limit( _
                                  FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                   Units, WorstRisStresses, TOC, False))

                        End If

                    ' The Euro path runs ovalling and fatigue first, and its fatigue call uses the
                    ' primary load typed "Vortex" rather than "Vortex Fatigue". NonLinearAnalysis
                    ' reaches only the Euro actual-stress routine.
                    Case Code_Std_EuroCode
                        Perform_Analysis.Add(Stress_Euro.Ovalling_Static(FEA, RefElevs, List_WindPress, Units, TOC))

                        'need fatigue results here for the Vortex Shedding
                        Perform_Analysis.Add(Fatigue_Euro.Fatigue(FEA, Vortex_Euro, PrimaryLoads.Find_LoadType_Index("Vortex"), PrimaryLoads, WorstRisStresses, DynMode_Vortex, Units, TOC))

                        'this is the bit where the allowable stress checks are done
                        'and the actual stresses are calculated and the output table created
                        Output_Stress.Add( _
                        Stress_Euro.Actual_Stress( _
                        FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                             Units, WorstRisStresses, TOC, False, NonLinearAnalysis))

                    ' Custom and unlisted standards are handled here, with the Stress key picking
                    ' the routines. The bodies largely repeat the matching standard branches
                    ' above, so a change to one usually needs the same change in the other.
                    Case Else

                        'custom codes - use the stress criteria
                        Select Case Stress

                            Case Code_Stress_STS16
                                Perform_Analysis.Add(Me.Code_STS.Minimums( _
                                                         FEA.RisElems, FEA.Config.Corroded, _
                                                         Units, TOC, DesignTips, Stress_STS16.Disable_STS_Mins))

                                Perform_Analysis.Add( _
                                    Stress_STS16.Stiff_Ring_Static(FEA.RisElems, FEA.RisStiffRings, List_WindPress, _
                                    ComboLoads.ASD, False, FEA.Config, Units, TOC))

                                ' On this STS16 path the ovalling check takes the ASCE7 object
                                ' held by the NBCC wind settings when an NBCC wind key is active,
                                ' and the ASCE 7-05 object otherwise.
                                If Wind = Code_Wind_NBCC10 Then
                                    Perform_Analysis.Add( _
                                        Vortex_STS16.Oval_Vibrations(FEA, ComboLoads.ASD, Wind_NBCC10.ASCE7, Units, TOC))
                                ElseIf Wind = Code_Wind_NBCC15 Then
                                    Perform_Analysis.Add( _
                                        Vortex_STS16.Oval_Vibrations(FEA, ComboLoads.ASD, Wind_NBCC15.ASCE7, Units, TOC))
                                Else
                                    Perform_Analysis.Add( _
                                        Vortex_STS16.Oval_Vibrations(FEA, ComboLoads.ASD, Wind_ASCE705, Units, TOC))
                                End If

                                Perform_Analysis.Add( _
                                    Stress_STS16.Allow_Stress( _
                                    FEA.RisElems, FEA.Config.Corroded, FEA.Config.Hot, Units, TOC, ComboLoads.ASD))

                                Perform_Analysis.Add( _
                                    Fatigue_AISC36010.Fatigue_Stress( _
                                    FEA, PrimaryLoads.Find_LoadType_Index("Vortex Fatigue"), PrimaryLoads, _
                                    Units, DynMode_Vortex, WorstRisStresses, TOC))

                                Output_Stress.Add( _
                                    Stress_STS16.Actual_Stress( _
                                    FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                         Units, WorstRisStresses, TOC, False))

                            ' The AISC custom path runs only allowable stress, AISC 360-10 fatigue
                            ' and actual stress, with False as the last allowable-stress argument;
                            ' Perform_Analysis_Lift passes True there.
                            Case Code_Stress_AISC360_10
                                Perform_Analysis.Add( _
                                    Stress_AISC360_16.Allow_Stress( _
                                    FEA.RisElems, FEA.Config.Corroded, FEA.Config.Hot, Units, TOC, ComboLoads.ASD, False))

                                Perform_Analysis.Add( _
                                    Fatigue_AISC36010.Fatigue_Stress( _
                                    FEA, PrimaryLoads.Find_LoadType_Index("Vortex Fatigue"), PrimaryLoads, _
                                    Units, DynMode_Vortex, WorstRisStresses, TOC))

                                Output_Stress.Add( _
                                    Stress_AISC360_16.Actual_Stress( _
                                    FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                         Units, WorstRisStresses, TOC, False))

                            Case Code_Stress_CICIND10

                                Perform_Analysis.Add( _
                                    Stress_CICIND10.Ovalling_Static( _
                                        FEA, RefElevs, Wind_CICIND10, Units, TOC))
                                Perform_Analysis.Add( _
                                    Vortex_CICIND10.Ovalling_Dynamic( _
                                    FEA, RefElevs, Stress_CICIND10, Units, TOC))

                                Perform_Analysis.Add(Stress_CICIND10.Allow_Stress( _
                                        FEA, RefElevs, Units, TOC))
                                Dim FatigueIndex As Integer = PrimaryLoads.Find_LoadType_Index("Vortex Fatigue")
                                If Vortex_CICIND10.Use_Full Then
                                    Perform_Analysis.Add(Fatigue_CICIND10.Fatigue_Full( _
                                            FEA, Vortex_CICIND10, DynMode_Vortex, Units, TOC))
                                Else
                                    Perform_Analysis.Add(Fatigue_CICIND10.Fatigue_Reduced( _
                                            FEA, Vortex_CICIND10, WorstRisStresses, DynMode_Vortex, Units, TOC))
                                End If

                                Output_Stress.Add( _
                                Stress_CICIND10.Actual_Stress( _
                                FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                     Units, WorstRisStresses, TOC, False))

                            Case Code_Stress_Indian

                                Perform_Analysis.Add(Stress_Indian.Stiff_Rings(FEA, False, Units, TOC))

                                Perform_Analysis.Add( _
                                    Stress_Indian.Allow_Stress(FEA, Units, TOC))

                                Output_Stress.Add(Stress_Indian.Actual_Stress( _
                                        FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                         Units, WorstRisStresses, TOC, False))

                            Case Code_Stress_BS4076

                                Perform_Analysis.Add(Stress_BS4076.Stiff_Rings(FEA, False, Units, TOC))

                                Perform_Analysis.Add( _
                                    Stress_BS4076.Allow_Stress(FEA, Units, TOC))

                                Output_Stress.Add(Stress_BS4076.Actual_Stress( _
                                        FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                         Units, WorstRisStresses, TOC, False))

                            Case Code_Stress_ISO13705
                                Perform_Analysis.Add(Stress_ISO13705.Stiff_Rings_Static(FEA, False, Me.WindPress(), Units, TOC))

                                Perform_Analysis.Add(Vortex_ISO13705.Oval_Vibrations(FEA, True, WindConversion(), Units, TOC))

                                If Stress_ISO13705.Method = "Allowable Stress" Then

                                    Perform_Analysis.Add(Stress_ISO13705.Allow_Stress_ASD(FEA, Units, TOC))

                                    Output_Stress.Add(Stress_ISO13705.Actual_Stress_ASD( _
                                          FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                           Units, WorstRisStresses, TOC, False))
                                Else

                                    Perform_Analysis.Add(Stress_ISO13705.Allow_Stress_Limit(FEA, Units, TOC))

                                    Output_Stress.Add(Stress_ISO13705.Actual_Stress_Limit( _
                                          FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                           Units, WorstRisStresses, TOC, False))

                                End If

                            Case Code_Stress_Euro
                                Perform_Analysis.Add(Stress_Euro.Ovalling_Static(FEA, RefElevs, List_WindPress, Units, TOC))

                                Perform_Analysis.Add(Fatigue_Euro.Fatigue(FEA, Vortex_Euro, PrimaryLoads.Find_LoadType_Index("Vortex"), PrimaryLoads, WorstRisStresses, DynMode_Vortex, Units, TOC))

                                Output_Stress.Add( _
                                Stress_Euro.Actual_Stress( _
                                FEA, PrimaryLoads, ComboLoads, List_WindPress, RefElevs, _
                                     Units, WorstRisStresses, TOC, False, NonLinearAnalysis))
                        End Select
                End Select

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Runs stress checks for one lifting model, identified by FEAIndex. The allowable-stress
        ''' table is added to the returned collection only for FEAIndex 0; for other indices the
        ''' same routine still runs, but its result goes to a local collection, so the report holds
        ''' one allowable table. Actual stresses always go to Out_Stress, with Nothing in place of
        ''' wind pressures and True as the lifting flag.
        ''' </summary>
        Public Function Perform_Analysis_Lift( _
            ByRef FEA As Meca_RisFEA.clsRisFEA, _
            ByVal PrimaryLoads As Meca_Loading.clsLoadPrimary_Collection, _
            ByVal ComboLoads As Meca_Loading.clsLoadCombo_Collection, _
            ByRef WorstRisStresses As Module_WorstRisStress.clsWorstRisStress_Collection, _
            ByRef TOC As clsTOC_Collection, ByVal Units As String, _
            ByVal FEAIndex As Integer, _
            ByRef Out_Stress As MecaOutput.clsOutput_Collection) As MecaOutput.clsOutput_Collection

            'the code below assumes that the worst stress has been found

            Dim LiftOut As New clsOutput_Collection

            Try

                'given loads are in kips and inches
                Select Case Stress

                    Case Code_Stress_STS16

                        If FEAIndex = 0 Then
                            LiftOut.Add(Stress_STS16.Allow_Stress( _
                             FEA.RisElems, FEA.Config.Corroded, _
                             FEA.Config.Hot, Units, TOC, ComboLoads.ASD))
                        Else
                            ' For FEAIndex other than 0, Dummy receives the result, which never
                            ' reaches the report.
                            Dim Dummy As New clsOutput_Collection
                            Dummy.Add(Stress_STS16.Allow_Stress( _
                             FEA.RisElems, FEA.Config.Corroded, _
                             FEA.Config.Hot, Units, TOC, ComboLoads.ASD))
                        End If

                        Out_Stress.Add(Stress_STS16.Actual_Stress(FEA, PrimaryLoads, ComboLoads, _
                                                           Nothing, _
                                                           Me.RefElevs, Units, WorstRisStresses, TOC, True))
                    Case Code_Stress_AISC360_10
                        'we need only add lifting tables once
                        If FEAIndex = 0 Then
                            LiftOut.Add(Stress_AISC360_16.Allow_Stress( _
                             FEA.RisElems, FEA.Config.Corroded, _
                             FEA.Config.Hot, Units, TOC, ComboLoads.ASD, True))
                        Else
                            Dim Dummy As New clsOutput_Collection
                            Dummy.Add(Stress_AISC360_16.Allow_Stress( _
                             FEA.RisElems, FEA.Config.Corroded, _
                             FEA.Config.Hot, Units, TOC, ComboLoads.ASD, True))
                        End If

                        Out_Stress.Add(Stress_AISC360_16.Actual_Stress(FEA, PrimaryLoads, ComboLoads, _
                                                           Nothing, _
                                                           Me.RefElevs, Units, WorstRisStresses, TOC, True))

                    Case Code_Stress_CICIND10
                        If FEAIndex = 0 Then
                            LiftOut.Add(Stress_CICIND10.Allow_Stress( _
                                FEA, RefElevs, Units, TOC))
                        Else
                            Dim Dummy As New clsOutput_Collection
                            Dummy.Add(Stress_CICIND10.Allow_Stress( _
                                FEA, RefElevs, Units, TOC))
                        End If

                        Out_Stress.Add(Stress_CICIND10.Actual_Stress(FEA, PrimaryLoads, ComboLoads, _
                                                           Nothing, _
                                                           Me.RefElevs, Units, WorstRisStresses, TOC, True))

                    Case Code_Stress_Indian
                        If FEAIndex = 0 Then
                            LiftOut.Add(Stress_Indian.Allow_Stress(FEA, Units, TOC))
                        Else
                            Dim Dummy As New clsOutput_Collection
                            Dummy.Add(Stress_Indian.Allow_Stress(FEA, Units, TOC))
                        End If

                        Out_Stress.Add(Stress_Indian.Actual_Stress( _
                                FEA, PrimaryLoads, ComboLoads, Nothing, RefElevs, _
                                 Units, WorstRisStresses, TOC, True))

                    Case Code_Stress_BS4076
                        If FEAIndex = 0 Then
                            LiftOut.Add(Stress_BS4076.Allow_Stress(FEA, Units, TOC))
                        Else
                            Dim Dummy As New clsOutput_Collection
                            Dummy.Add(Stress_BS4076.Allow_Stress(FEA, Units, TOC))
                        End If

                        Out_Stress.Add(Stress_BS4076.Actual_Stress( _
                                FEA, PrimaryLoads, ComboLoads, Nothing, RefElevs, _
                                 Units, WorstRisStresses, TOC, True))

                    Case Code_Stress_ISO13705

                        If Stress_ISO13705.Method = "Allowable Stress" Then
                            If FEAIndex = 0 Then
                                LiftOut.Add(Stress_ISO13705.Allow_Stress_ASD(FEA, Units, TOC))
                            Else
                                Dim Dummy As New clsOutput_Collection
                                Dummy.Add(Stress_ISO13705.Allow_Stress_ASD(FEA, Units, TOC))
                            End If

                            Out_Stress.Add(Stress_ISO13705.Actual_Stress_ASD( _
                                        FEA, PrimaryLoads, ComboLoads, Nothing, RefElevs, _
                                              Units, WorstRisStresses, TOC, True))
                        Else
                            If FEAIndex = 0 Then
                                LiftOut.Add(Stress_ISO13705.Allow_Stress_Limit(FEA, Units, TOC))
                            Else
                                Dim Dummy As New clsOutput_Collection
                                Dummy.Add(Stress_ISO13705.Allow_Stress_Limit(FEA, Units, TOC))
                            End If

                            Out_Stress.Add(Stress_ISO13705.Actual_Stress_Limit( _
                                  FEA, PrimaryLoads, ComboLoads, Nothing, RefElevs, _
                                   Units, WorstRisStresses, TOC, True))
                        End If

                    ' The Euro case adds no allowable-stress table for any index. Only its
                    ' actual-stress routine runs, with the nonlinear flag fixed to False.
                    Case Code_Stress_Euro
                        'we need only add lifting tables once
                        If FEAIndex = 0 Then
                        Else
                            Dim Dummy As New clsOutput_Collection
                        End If

                        Out_Stress.Add(Stress_Euro.Actual_Stress(FEA, PrimaryLoads, ComboLoads, _
                                                           Nothing, _
                                                           Me.RefElevs, Units, WorstRisStresses, TOC, True, False))


                End Select

                ' For FEAIndex other than 0, and always for Euro, the returned collection is
                ' empty.
                Return LiftOut

            Catch ex As Exception
                Throw ex
            End Try

        End Function


#Region " File IO Routines for the 5295 release "
        ''' <summary>
        ''' Imports the older keyword-based input format through the VB file functions. Each section
        ''' is searched for from the start of the file: "Wind" holds the wind code and a list of
        ''' values gated by versionnum, and "eurocode" adds Euro wind data. "settings" gives the
        ''' stress and standard codes, "vibration" gives the vortex and fatigue codes, and "Seismic"
        ''' is read only inside the vibration branch.
        ''' </summary>
        Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
            'FileIO routine for reading the older input file format
            Dim answer As Short
            ' These locals mirror the fields of the older record in read order. Several are read
            ' and never applied, because reading them is what moves the file position past them.
            Dim windenter As Double, windcat As Double, windimp As Double, windfac As Double, seisfac As Double, vorfac As Double, fatfac As Double
            Dim disablestswind As Boolean, ispresoverride As Boolean
            Dim cwind As Double, sft As Double, sfi As Double, mcf As Double, horzcoeff As Double, terrain As Double
            Dim qref As Double, gstress As Double, gmono As Double
            Dim bsds As Double, bsdt As Double, bsse As Double, bsdist As Double, bssp As Double, bss As Double, bskt As Double
            Dim pcon As Double, hcp As Boolean
            Dim windcrit As Boolean, vfsshear As Boolean, moreweight As Boolean
            Dim numpress As Integer, presselev As Double, pressval As Double
            Dim spacing As Double, turbdiam As Double, saddle As Double, fws As Double
            Dim ver As Boolean, winduserfac As Single, vibcodenum As Integer
            Dim ubcimp As Single, distance As Double, ubcr As Double
            Dim impfac As Single, beta As Single, s1 As Single, ss As Single, ra As Single
            Dim numresp As Integer, period As Double, accel As Double


            Try
                Dim InputFile As Integer, temp As String

                'sets up file for inputs and finds the relevant keyword
                InputFile = FreeFile()
                ' FreeFile returns an unused file number, and the file is opened for sequential
                ' input, which Input, LineInput and EOF below work on.
                FileOpen(InputFile, filename, OpenMode.Input)
                ' Seek to 1 puts the read position back at the start of the file. Each section
                ' search repeats it because findkeyword only scans forward from the current
                ' position.
                Seek(InputFile, 1)

                temp = ""
                findkeyword(InputFile, "Wind", answer)
                ' findkeyword sets answer to 99 when the keyword is not found before end of file.
                ' Everything below, including the settings, vibration and seismic sections, is
                ' skipped in that case.
                If answer <> 99 Then
                    '*********************************************************************************************
                    'Is the wind entered by Press or Speed
                    Do
                        ' Lines that start with "*" after quote stripping and trimming are treated
                        ' as comment lines; the first other line is taken as the wind code.
                        temp = StripQuotesEnds(LineInput(InputFile))
                        temp = LTrim(RTrim(temp))
                    Loop While Left(temp, 1) = "*"

                    Dim windcode As String = temp
                    Dim landword As String, det As String

                    'IF WE ARE READING A WIND PRESSURE ENTRY COMMENCE!
                    If MatchStr(windcode, "press") Then
                        ' For a "press" code the manual table is rebuilt: the key becomes manual,
                        ' then a count and that many elevation and pressure pairs are read. For
                        ' example, a count of 2 followed by 0, 20, 50, 25 gives the pairs (0, 20)
                        ' and (50, 25).
                        Wind_Manual.Clear()
                        Wind = Code_Wind_Manual
                        Input(InputFile, numpress)
                        For ipress As Integer = 1 To numpress
                            Input(InputFile, presselev)
                            Input(InputFile, pressval)
                            Wind_Manual.Add(presselev, pressval)
                        Next
                    End If
                    '*********************************************************************************************
                    'Enter the Wind Speed for the rest of the cases
                    Input(InputFile, windenter)
                    Input(InputFile, windcat)
                    landword = ""
                    ' The exposure word is read as a whole line. A line beginning with "=" yields
                    ' the empty default passed in.
                    landword = LoadText(CStr(InputFile), landword)
                    Input(InputFile, windimp)
                    Input(InputFile, windfac)
                    Input(InputFile, seisfac)
                    Input(InputFile, vorfac)
                    Input(InputFile, fatfac)
                    Input(InputFile, disablestswind)
                    Input(InputFile, ispresoverride)
                    Input(InputFile, cwind)
                    det = ""
                    Input(InputFile, sft)
                    Input(InputFile, sfi)
                    Input(InputFile, mcf)
                    Input(InputFile, horzcoeff)
                    Input(InputFile, terrain)
                    Input(InputFile, det)
                    Input(InputFile, qref)
                    Input(InputFile, gstress)
                    Input(InputFile, gmono)
                    ' Field groups are gated by version: the seven BS6399 values exist only above
                    ' 5009, pcon and hcp from 5107, windcrit and vfsshear from 5111, and
                    ' moreweight from 5120. Older files get the defaults in the Else branches.
                    If versionnum > 5009 Then
                        Input(InputFile, bsds)
                        Input(InputFile, bsdt)
                        Input(InputFile, bsse)
                        Input(InputFile, bss)
                        Input(InputFile, bssp)
                        Input(InputFile, bsdist)
                        Input(InputFile, bskt)
                    End If
                    If versionnum >= 5107 Then
                        Input(InputFile, pcon)
                        Input(InputFile, hcp)
                    Else
                        pcon = 0
                        hcp = False
                    End If
                    If versionnum >= 5111 Then
                        Input(InputFile, windcrit)
                        Input(InputFile, vfsshear)
                    Else
                        vfsshear = True
                        ' Files older than 5111 derive windcrit from the speed: 90 or more gives
                        ' True, so 85 gives False and 90 gives True.
                        If windenter >= 90 Then
                            windcrit = True
                        Else
                            windcrit = False
                        End If
                    End If
                    If versionnum >= 5120 Then
                        Input(InputFile, moreweight)
                    Else
                        moreweight = False
                    End If


                    Select Case UCase(windcode)
                        ' All four older ASCE labels load into the ASCE 7-05 object, with the
                        ' category converted to text.
                        Case "ASCE95", "ASCE93", "ASCE02", "ASCE05"
                            With Wind_ASCE705
                                .V_Input = windenter
                                .Category = CStr(windcat)
                                .Exposure = landword
                                .Disable_STS_Wind = disablestswind
                            End With
                        ' "ASCE10" fills both ASCE objects. The 7-05 object is marked as holding a
                        ' 7-10 speed, and the 7-10 object gets the speed, an integer category and
                        ' the exposure.
                        Case "ASCE10"
                            With Wind_ASCE705
                                .V_Input = windenter
                                .Entered_ASCE710_Speed = True
                                .Exposure = landword
                            End With
                            With Wind_ASCE710
                                .V = windenter
                                .Category = CInt(windcat)
                                .Exposure = landword
                            End With
                        Case "UBC97"
                            With Wind_UBC97
                                .V = windenter
                                .Importance = windimp
                                .Exposure = landword
                            End With
                        Case "CICIND99"
                            With Wind_CICIND99
                                .V = windenter
                                .TopoFactor = sft
                                .InterFactor = sfi
                            End With
                        Case "CICIND10"
                            With Wind_CICIND10
                                .Vb = windenter
                                .Kt = sft
                                .Category = CStr(windcat)
                            End With
                        Case "BS"
                            With Wind_BSCP3
                                .V = windenter
                                .S1 = mcf
                                .S3 = horzcoeff
                                .Terrain = CStr(terrain)
                            End With
                        ' For BS6399, terrain code 1 becomes "A" and every other number becomes
                        ' "B".
                        Case "BS6399"
                            With Wind_BS6399
                                .Vb = windenter
                                .Ds = bsds
                                .Dt = bsdt
                                .Se = bsse
                                .S = bss
                                .Sp = bssp
                                .Kt = bskt
                                .Dist_To_Sea = bsdist
                                If terrain = 1 Then
                                    .Terrain = "A"
                                Else
                                    .Terrain = "B"
                                End If
                            End With
                        ' "NBC" loads the reference pressure qref, not a speed, into the NBCC 2015
                        ' object and clears its flexible-criteria override.
                        Case "NBC"
                            With Wind_NBCC15
                                .q = qref
                                .Importance = windimp
                                .Exposure = landword
                                .Override_Flex_Criteria = False
                            End With
                        Case "INDIAN"
                            With Wind_Indian
                                .V = windenter
                                .K1 = mcf
                                .K3 = horzcoeff
                                .Terrain = CStr(terrain)
                            End With
                        Case "EURO"
                            With Wind_EURO
                                ' The Euro data lives in its own "eurocode" section, so the file
                                ' is rewound and searched again. That section is read only from
                                ' version 5115, and its custom Zo and Zmin only from 5198.
                                Seek(InputFile, 1)
                                'First search for "eurocode" keyword and see if there as any data given in the file
                                If versionnum >= 5115 Then
                                    findkeyword(InputFile, "eurocode", answer)
                                    If answer <> 99 Then
                                        'now read the data into the data file
                                        Input(InputFile, .Vbo)
                                        Input(InputFile, .Cdir)
                                        Input(InputFile, .Cseason)
                                        Input(InputFile, .Ki)
                                        Input(InputFile, .k)
                                        Dim lw As String
                                        lw = ""
                                        Input(InputFile, lw)
                                        ' When Val of the terrain text is above 0, that number is
                                        ' stored as text; anything else, including non-numeric
                                        ' text, becomes "0".
                                        If Val(lw) > 0 Then
                                            .Terrain = CStr(Val(lw))
                                        Else
                                            .Terrain = CStr(0)
                                        End If
                                        If versionnum >= 5198 Then
                                            Input(InputFile, .CustomZo)
                                            Input(InputFile, .CustomZmin)
                                        End If
                                    End If
                                End If
                            End With
                    End Select

                    '**********************************************************************************************
                    Seek(InputFile, 1)
                    ' In the settings section, one line after the keyword line is discarded and
                    ' fifteen fields are skipped. The sixteenth field is the stress code, four
                    ' more fields are skipped, and the twenty-first is the standard code.
                    findkeyword(InputFile, "settings", answer)
                    If answer <> 99 Then
                        temp = LineInput(InputFile)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Dim stresscode As String = ""
                        Input(InputFile, stresscode)
                        ' The bare "CICIND" label is renamed here, so both CICIND labels map to
                        ' the CICIND10 stress key below.
                        If stresscode = "CICIND" Then stresscode = "CICIND99"
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Input(InputFile, temp)
                        Dim stdcode As String = ""
                        Input(InputFile, stdcode)

                        ' Both API560 labels map to the ISO 13705 stress key, and this method does
                        ' not set that object's Method. Unknown labels fall back to STS16.
                        Select Case UCase(stresscode)
                            Case "STS"
                                Stress = Code_Stress_STS16
                            Case "CICIND10", "CICIND99"
                                Stress = Code_Stress_CICIND10
                            Case "INDIAN"
                                Stress = Code_Stress_Indian
                            Case "BS"
                                Stress = Code_Stress_BS4076
                            Case "AISC"
                                Stress = Code_Stress_AISC360_10
                            Case "API560ASD"
                                Stress = Code_Stress_ISO13705
                            Case "API560LIMIT"
                                Stress = Code_Stress_ISO13705
                            Case Else
                                Stress = Code_Stress_STS16
                        End Select

                        ' Standard is assigned after Stress, so for the STS, CICIND, BS, BS6399
                        ' and Indian labels its setter replaces the stress key just read, along
                        ' with Wind, Vortex and Fatigue; only CUSTOM keeps it. The vibration
                        ' section below then resets Vortex and Fatigue, and an unknown label
                        ' leaves Standard unchanged.
                        Select Case UCase(stdcode)
                            Case "STS"
                                Standard = Code_Std_STS16
                            Case "CICIND99", "CICIND10"
                                Standard = Code_Std_CICIND10
                            Case "BS"
                                Standard = Code_Std_BSCP3
                            Case "BS6399"
                                Standard = Code_Std_BS6399
                            Case "INDIAN"
                                Standard = Code_Std_Indian
                            Case "CUSTOM"
                                Standard = Code_Std_Custom
                        End Select

                    End If
                    '*********************************************************************************************
                    Seek(InputFile, 1)
                    findkeyword(InputFile, "vibration", answer)
                    If answer <> 99 Then
                        ' One line after the keyword line is discarded before the vibration fields
                        ' are read.
                        temp = LineInput(InputFile)
                        Dim vibcode As String = ""
                        Dim group As String = ""
                        Dim canstack As String = ""
                        Dim mon As String = ""
                        Dim lw_ovalfac As String = ""
                        Dim fatcode As String = ""
                        Input(InputFile, vibcode)
                        Input(InputFile, group)
                        Input(InputFile, spacing)
                        Input(InputFile, canstack)
                        Input(InputFile, turbdiam)
                        ' The ovalling field is read as a whole line, with "C" as the default for
                        ' a line starting with "=".
                        lw_ovalfac = LoadText(CStr(InputFile), "C")
                        Input(InputFile, mon)
                        Input(InputFile, saddle)
                        Input(InputFile, fws)
                        Input(InputFile, fatcode)
                        If fatcode <> "cicind99" And fatcode <> "cicind10" And fatcode <> "din" And fatcode <> "aisc" Then fatcode = "aisc"
                        ' Files before 5109 have no ver field, so it defaults to True. Files
                        ' before 5296 lack the wind user factor and the vortex code number, and
                        ' the factor is set to 10.
                        If versionnum < 5109 Then
                            ver = True
                        Else
                            Input(InputFile, ver)
                        End If
                        If versionnum < 5296 Then
                            winduserfac = 10
                        Else
                            Input(InputFile, winduserfac)
                            Input(InputFile, vibcodenum)
                        End If

                        ' Vortex labels map to keys, and "NONE" stores the literal "None" rather
                        ' than Code_Vortex_Disable. The STS labels also copy group and spacing
                        ' into the STS16 vortex object, and unknown labels fall back to STS16.
                        Select Case UCase(vibcode)
                            Case "STS1992", "VORTEX_STS11"
                                Vortex = Code_Vortex_STS16
                                With Vortex_STS16
                                    .Group = group
                                    .Spacing = spacing
                                End With

                            Case "NBC"
                                Vortex = Code_Vortex_NBCC15

                            Case "INDIAN"
                                Vortex = Code_Vortex_Indian

                            Case "EURO"
                                Vortex = Code_Vortex_Euro

                            Case "BS"
                                Vortex = Code_Vortex_BS4076

                            Case "NONE"
                                Vortex = "None"

                            Case "APIASD"
                                Vortex = Code_Vortex_ISO13705

                            Case "APILIMIT"
                                Vortex = Code_Vortex_ISO13705

                            Case "CICIND10"
                                Vortex = Code_Vortex_CICIND10

                            Case "CICIND99"
                                Vortex = Code_Vortex_CICIND10

                            Case Else
                                Vortex = Code_Vortex_STS16
                        End Select

                        ' Fatigue labels map as follows: the CICIND variants to the CICIND10 key,
                        ' DIN to DIN 4133, and AISC and everything else to AISC 360-10.
                        Select Case UCase(fatcode)
                            Case "AISC"
                                Fatigue = Code_Fatigue_AISC36010
                            Case "CICIND", "CICIND99", "CICIND10"
                                Fatigue = Code_Fatigue_CICIND10

                            Case "DIN"
                                Fatigue = Code_Fatigue_DIN4133

                            Case Else
                                Fatigue = Code_Fatigue_AISC36010

                        End Select

                        'First search for "Seismic" keyword and see if there as any data given in the file for the earth quake load
                        Seek(InputFile, 1)
                        InputFile = 1
                        ' The seismic section is searched for only when the vibration section was
                        ' found.
                        findkeyword(InputFile, "Seismic", answer)
                        'now read the data into the data file
                        If answer <> 99 Then
                            ' The line after the keyword holds the seismic code in upper case. The
                            ' fields that follow come in one fixed order whatever the code.
                            temp = LineInput(InputFile)
                            Dim seiscode As String = UCase(temp)
                            Dim ubczone As String = "4"
                            Dim soil As String = "D"
                            Dim seisnote As String = Nothing
                            Input(InputFile, ubczone)
                            Input(InputFile, ubcimp)
                            Input(InputFile, soil)
                            Input(InputFile, ubcr)
                            Input(InputFile, seisnote)
                            Input(InputFile, distance)
                            Dim zone As String = "4"
                            Dim category As String = "III"
                            Input(InputFile, impfac)
                            Input(InputFile, zone)
                            ' A zone value of "StackHt" is stored as "0".
                            If zone = "StackHt" Then zone = "0"
                            Input(InputFile, beta)
                            Input(InputFile, s1)
                            Input(InputFile, ss)
                            Input(InputFile, ra)
                            ' Category is stored in the file from 5101 on. Earlier IBC files
                            ' derive it from the importance factor: 1 gives II, 1.25 gives III and
                            ' 1.5 gives IV.
                            If versionnum >= 5101 Then Input(InputFile, category)
                            If versionnum < 5101 And seiscode = "IBC" Then
                                If impfac = 1 Then
                                    category = "II"
                                ElseIf impfac = 1.25 Then
                                    category = "III"
                                ElseIf impfac = 1.5 Then
                                    category = "IV"
                                Else
                                    ' Any other importance factor shows a message and leaves the
                                    ' category at its default "III".
                                    MsgBox("This file was created with a previous version of BribeLor which allowed the user to specify the importance factor for the IBC seismic loads.  It appears a value for I has been entered which does not correspond to any of the occupancy categories in IBC, so the program will set the Category to III (I = 1.25).", MsgBoxStyle.OkOnly)
                                End If
                            End If

                            Select Case UCase(seiscode)
                                ' "RESP" clears the response table and reads a count followed by
                                ' that many period and acceleration pairs.
                                Case "RESP"
                                    Seismic = Code_Seismic_Response
                                    EQ_Response.Clear()
                                    Input(InputFile, numresp)
                                    For iresp As Integer = 1 To numresp
                                        Input(InputFile, period)
                                        Input(InputFile, accel)
                                        EQ_Response.Add(period, accel)
                                    Next
                                ' "IBC" loads into the IBC 2015 object, with the zone field used
                                ' as the site class. Seismic codes without a case leave Seismic
                                ' unchanged.
                                Case "IBC"
                                    Seismic = Code_Seismic_IBC15
                                    With EQ_IBC15
                                        .S1 = s1
                                        .Ss = ss
                                        .Category = category
                                        .SiteClass = zone
                                        .Ra = ra
                                    End With
                                Case "INDIAN"
                                    Seismic = Code_Seismic_Indian
                                    With EQ_Indian
                                        .Zone = zone
                                        .Importance = impfac
                                        .Beta = beta
                                    End With
                                Case "UBC"
                                    Seismic = Code_Seismic_UBC
                                    With EQ_UBC
                                        .Zone = ubczone
                                        .I = ubcimp
                                        .Distance = distance
                                        .Soil = soil
                                        .r = ubcr
                                    End With
                            End Select

                        End If
                    End If
                End If

                FileClose(InputFile)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Scans forward line by line from the current position for a line of the form "=keyword".
        ''' End quotes are stripped, the first non-blank character must be "=", and the rest is
        ''' compared to keyword, ignoring case and surrounding spaces; on a match the file is left
        ''' on the following line. If end of file comes first, retval is set to 99; for example, the
        ''' line "= Wind " matches "wind".
        ''' </summary>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            ' Static locals keep their values between calls, but each is reassigned before use on
            ' every pass, so no state carries from one search to the next.
            Static keywrd As String
            Static gkeyline As String
            Static inbuffer As String
            Static Keyline As String
            Static stlen As Short
            Try
                ' retval is reset first so that an earlier 99 does not linger when the caller
                ' reuses the same variable.
                retval = 0
                Do
                    Keyline = LineInput(index)
                    gkeyline = MecaLibrary.MecaFileIO.StripQuotesEnds(Keyline)

                    keywrd = Left(LTrim(gkeyline), 1)

                    If keywrd = "=" Then
                        gkeyline = RTrim(LTrim(Right(gkeyline, Len(gkeyline) - 1)))
                        stlen = Len(gkeyline)

                        inbuffer = Right(gkeyline, stlen)

                        ' Exiting here leaves retval at 0, even when the matching line was the
                        ' last one in the file.
                        If UCase(Trim(inbuffer)) = UCase(Trim(keyword)) Then Exit Sub
                    End If
                Loop Until EOF(index)
                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        'Reads the next line of the input file and strips its quotes.
        'A line starting with "=" returns the default value.

        Private Function LoadText _
            (ByVal Index As String, ByRef Default_Renamed As String) As String

            ' LoadText_Temp is Static but overwritten on every call. The Index text is converted
            ' back to the file number with CInt.
            Static LoadText_Temp As String
            Try
                'Get the next line and set its return value to it.
                LoadText_Temp = LineInput(CInt(Index))

                ' A leading double quote takes precedence: the line is unquoted and returned, so a
                ' quoted line is never treated as the default.
                If Left(LoadText_Temp, 1) = """" Then
                    LoadText_Temp = StripQuotes(LoadText_Temp)
                    Return LoadText_Temp
                End If

                If Left(LoadText_Temp, 1) = "=" Then
                    Return Default_Renamed
                End If

                Return LoadText_Temp

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' This function has two purposes.  It will return the wind conversion class based on the
        ''' wind speed or wind pressure that has been entered into the User Interface.  When using 
        ''' manual wind pressures, it can also return a 7-05 equivalent speed which can be used
        ''' for RefEl 1 through n wind conversion using a 7-05 equivalent speed
        ''' </summary>
        ''' <param name="Output"></param>
        ''' <returns></returns>
        Public Function WindConversion(Optional ByRef Output As clsOutput_Collection = Nothing) As MecaLibrary.Meca_WindConversion.clsWindConversion

            ' Returns the conversion basis of the active wind code. For manual pressures it reads
            ' the pressure at elevation 33, sets the ASCE 7-05 object to exposure C and category
            ' II, finds the 7-05 speed that produces that pressure, stores that speed in the same
            ' object and returns its basis. This overwrites any user input held in Wind_ASCE705.
            Try
                Select Case Wind
                    Case Code_Wind_ASCE705
                        Return Wind_ASCE705.Basis
                    Case Code_Wind_ASCE710
                        Return Wind_ASCE710.Basis
                    Case Code_Wind_ASCE716
                        Return Wind_ASCE716.Basis
                    Case Code_Wind_BS6399
                        Return Wind_BS6399.Basis
                    Case Code_Wind_BSCP3
                        Return Wind_BSCP3.Basis
                    Case Code_Wind_CICIND10
                        Return Wind_CICIND10.Basis
                    Case Code_Wind_EURO
                        Return Wind_EURO.Basis
                    Case Code_Wind_NBCC10
                        Return Wind_NBCC10.Basis
                    Case Code_Wind_NBCC15
                        Return Wind_NBCC15.Basis
                    Case Code_Wind_INDIAN
                        Return Wind_Indian.Basis
                    Case Code_Wind_Manual

                        Dim ManualPress As Double
                        ' 33 is the reference height named in the report text below as 33 ft [10
                        ' m].
                        ManualPress = Wind_Manual.Get_Wind_Press(33)

                        'use ASCE 7-05, Cat II and Exp C to calculate the equivalent wind speed
                        Wind_ASCE705.SetAll(0, "C", "II", True)

                        'Get the current min freq mode to figure the equivalent wind speed
                        Dim MinFreqMode As Meca_FEA.clsDynMode = Wind_Manual.FEA.DynModes.MinFreqMode

                        ' The minimum-frequency mode comes from the manual wind table's FEA model,
                        ' so that model must be assigned before this call.
                        Wind_ASCE705.PassParams(Wind_Manual.FEA, MinFreqMode, Wind_Manual.DampCriteria)
                        Dim V05 As Double
                        V05 = Wind_ASCE705.Equiv_Speed_ASCE705(33, ManualPress)
                        ' After this call Wind_ASCE705 holds speed V05 with exposure C and
                        ' category II. Later users of that object, such as the STS ovalling check,
                        ' see these values.
                        Wind_ASCE705.SetAll(V05, "C", "II", True)

                        'set up output file if necessary
                        If Output IsNot Nothing Then
                            ' The explanatory block is written only when the caller passes an
                            ' Output collection.
                            With Output
                                .AddHdr("Manual Equiv Wind", "Convert Manual Wind Pressures to Equivalent Wind", "", _
                                               "NEUTRAL", HorizontalAlignment.Center, , , FontStyle.Bold)
                                .AddBlank()
                                .AddLine("Since Manual Wind pressures were entered, we arbitrarily determine the equivalent wind speed", _
                                              Nothing, _
                                              HorizontalAlignment.Left, 12, FontStyle.Regular)
                                .AddLine("assuming ASCE 7-05, Cat II and Exp C which produces the same wind pressure at 33 ft [10 m].", _
                                          Nothing, _
                                          HorizontalAlignment.Left, 12, FontStyle.Regular)
                                .Add("V05", "Equivalent Velocity for ASCE 7-05, Cat II, Exp C", V05, "ENGLISH", Unit_Velocity)
                            End With
                        End If


                        Return Wind_ASCE705.Basis
                    ' Keys without a case here, including CICIND99 and UBC97, return Nothing.
                    Case Else
                        Return Nothing
                End Select

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Returns the pressure list held by the active wind settings object. The manual table has
        ''' a case here, unlike in WindLoads.
        ''' </summary>
        Public Function WindPress() As ArrayList
            Try
                ' CICIND99 and UBC97 wind return Nothing here.
                Select Case Wind
                    Case Code_Wind_ASCE705
                        Return Wind_ASCE705.WindPress
                    Case Code_Wind_Manual
                        Return Wind_Manual.WindPress
                    Case Code_Wind_ASCE710
                        Return Wind_ASCE710.WindPress
                    Case Code_Wind_ASCE716
                        Return Wind_ASCE716.WindPress
                    Case Code_Wind_BS6399
                        Return Wind_BS6399.WindPress
                    Case Code_Wind_BSCP3
                        Return Wind_BSCP3.WindPress
                    Case Code_Wind_CICIND10
                        Return Wind_CICIND10.WindPress
                    Case Code_Wind_EURO
                        Return Wind_EURO.WindPress
                    Case Code_Wind_NBCC10
                        Return Wind_NBCC10.WindPress
                    Case Code_Wind_NBCC15
                        Return Wind_NBCC15.WindPress
                    Case Code_Wind_INDIAN
                        Return Wind_Indian.WindPress
                    Case Else
                        Return Nothing
                End Select
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the member and joint loads of the active wind code. The Manual, CICIND99 and
        ''' UBC97 keys return Nothing, so callers must handle a missing collection.
        ''' </summary>
        Public Function WindLoads() As MembJointLoads.clsMembJointLoad_Collection
            Try
                Select Case Wind
                    Case Code_Wind_ASCE705
                        Return Wind_ASCE705.WindLoads
                    Case Code_Wind_ASCE710
                        Return Wind_ASCE710.WindLoads
                    Case Code_Wind_ASCE716
                        Return Wind_ASCE716.WindLoads
                    Case Code_Wind_BS6399
                        Return Wind_BS6399.WindLoads
                    Case Code_Wind_BSCP3
                        Return Wind_BSCP3.WindLoads
                    Case Code_Wind_CICIND10
                        Return Wind_CICIND10.WindLoads
                    Case Code_Wind_EURO
                        Return Wind_EURO.WindLoads
                    Case Code_Wind_NBCC10
                        Return Wind_NBCC10.WindLoads
                    Case Code_Wind_NBCC15
                        Return Wind_NBCC15.WindLoads
                    Case Code_Wind_INDIAN
                        Return Wind_Indian.WindLoads
                    Case Else
                        Return Nothing
                End Select
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns horizontal seismic loads selected by the Seismic key; None and any unknown key
        ''' return Nothing.
        ''' </summary>
        Public Function SeismicLoads() As MembJointLoads.clsMembJointLoad_Collection
            Try
                Select Case Seismic
                    Case Code_Seismic_UBC
                        Return EQ_UBC.SeismicLoads
                    Case Code_Seismic_IBC12
                        Return EQ_IBC12.SeismicLoads
                    Case Code_Seismic_IBC15
                        Return EQ_IBC15.SeismicLoads
                    Case Code_Seismic_Indian
                        Return EQ_Indian.SeismicLoads
                    Case Code_Seismic_Manual
                        Return EQ_Manual.SeismicLoads
                    Case Code_Seismic_Response
                        Return EQ_Response.SeismicLoads
                    Case Code_Seismic_NBCC10
                        Return EQ_NBCC10.SeismicLoads
                    Case Code_Seismic_NBCC15
                        Return EQ_NBCC15.SeismicLoads
                    Case Code_Seismic_Euro
                        Return EQ_Euro.SeismicLoads
                    Case Code_Seismic_None
                        Return Nothing
                    Case Else
                        Return Nothing
                End Select
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Vertical seismic loads come only from the IBC12, IBC15 and Response keys; every other
        ''' key, None included, returns Nothing.
        ''' </summary>
        Public Function SeismicLoadsVer() As clsMembJointLoad_Collection
            Try
                Select Case Seismic
                    Case Code_Seismic_UBC
                        Return Nothing
                    Case Code_Seismic_IBC12
                        Return EQ_IBC12.SeismicLoadsVertical
                    Case Code_Seismic_IBC15
                        Return EQ_IBC15.SeismicLoadsVertical
                    Case Code_Seismic_Indian
                        Return Nothing
                    Case Code_Seismic_Manual
                        Return Nothing
                    Case Code_Seismic_Response
                        Return EQ_Response.SeismicLoadsVertical
                    Case Code_Seismic_NBCC10
                        Return Nothing
                    Case Code_Seismic_NBCC15
                        Return Nothing
                    Case Code_Seismic_Euro
                        Return Nothing
                    Case Code_Seismic_None
                        Return Nothing
                    Case Else
                        Return Nothing
                End Select
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns static vortex loads selected by the Vortex key. CICIND10 and STS16 return
        ''' StaticLoads, Euro returns VortexLoads and Indian returns AcrossLoads; every other key,
        ''' including the literal "None" from older files, returns Nothing.
        ''' </summary>
        Public Function StaticLoads() As clsMembJointLoad_Collection
            Try
                Select Case Vortex
                    Case Code_Vortex_ISO13705
                        Return Nothing
                    Case Code_Vortex_BS4076
                        Return Nothing
                    Case Code_Vortex_CICIND10
                        Return Vortex_CICIND10.StaticLoads
                    Case Code_Vortex_Euro
                        Return Vortex_Euro.VortexLoads
                    Case Code_Vortex_Indian
                        Return Vortex_Indian.AcrossLoads
                    Case Code_Vortex_NBCC10, Code_Vortex_NBCC15
                        Return Nothing
                    Case Code_Vortex_STS16
                        Return Vortex_STS16.StaticLoads
                    Case Code_Vortex_Disable
                        Return Nothing
                    Case Else
                        Return Nothing
                End Select
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region


    End Class

    ''' <summary>
    ''' Holds a wind return period, a duration in seconds and optional comment lines, and formats
    ''' them for output.
    ''' </summary>
    Public Class clsBasis_Wind

        Public Property Return_Period As Double
        Public Property Duration As Double
        Public Property Comment As ArrayList

        ''' <summary>
        ''' Stores the comment list by reference, so later changes to the caller's list show in
        ''' List_Basis.
        ''' </summary>
        Public Sub SetAll(ByVal _Return_Period As Double, _
                          ByVal _Duration As Double, _
                          ByVal _Comment As ArrayList)
            Return_Period = _Return_Period
            Duration = _Duration
            Comment = _Comment
        End Sub

        ''' <summary>
        ''' Returns a new list whose first entry combines period and duration, followed by the
        ''' comments in order.
        ''' </summary>
        Public Function List_Basis() As ArrayList

            Dim List As New ArrayList

            Try

                With List
                    ' Example: Return_Period 50 and Duration 3 give the single entry "Return
                    ' Period = 50Duration = 3 Sec".
                    .Add("Return Period = " & Return_Period.ToString _
                         & "Duration = " & Duration.ToString & " Sec")

                    ' A Nothing or empty comment list gives a one-entry result.
                    If Not Comment Is Nothing AndAlso Comment.Count > 0 Then
                        For i As Integer = 0 To Comment.Count - 1
                            .Add(Comment(i))
                        Next
                    End If
                End With

                Return List

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class

End Module
