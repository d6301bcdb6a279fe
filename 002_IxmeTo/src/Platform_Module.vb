Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.Riser_Elements

''' <summary> 8/29/07
''' Module to store the CLASS for the Riser Platform Data
''' </summary>
Public Module Platform_Module
    ''' <summary>
    ''' Plat_Height is the 3.5 ft reference width a in the weight formula, the default Width, and
    ''' the vertical span over which weight and wind area are spread.
    ''' </summary>
    Public Const Plat_Height As Double = 3.5# 'in ft

    ''' <summary>
    ''' One platform ring segment: Elev is its floor, Start_Ang to End_Ang its arc in degrees, Width
    ''' its radial size in ft. When Override is true, Override_Wt and Override_WindArea replace the
    ''' calculated weight and wind area.
    ''' </summary>
    Public Class clsPlatform
        Public Property Elev As Double
        Public Property Start_Ang As Double
        Public Property End_Ang As Double
        Public Property Weight As Double
        Public Property Width As Double
        Public Property Override_Wt As Double
        Public Property Override_WindArea As Double = 0
        'OverRide allows user to enter their own Weight rather than that calculated according to B31E, Eq 65
        Public Property Override As Boolean

        Public Sub New()
        End Sub

        '''<summary>Set the data of this platform object
        '''</summary>
        '''<remarks>Updates: 
        '''            1. 8/29/07</remarks>
        Public Sub Add(ByVal _Elev As Double, ByVal _Start_ang As Double, ByVal _End_Ang As Double, ByVal _Weight As Double, ByVal _Width As Double, Optional ByVal _Override_WindArea As Double = 0, Optional ByVal _Override As Boolean = False)

            Elev = _Elev
            Start_Ang = _Start_ang
            End_Ang = _End_Ang
            Weight = _Weight
            Width = _Width
            Override_WindArea = _Override_WindArea
            Override = _Override


        End Sub

        ''' <summary>
        ''' Uses this platform's own elevation, angles and width; with no diameter collection
        ''' passed, StackOD is used as given.
        ''' </summary>
        Public Function Std_Weight(ByVal StackOD As Double) As Double
            Std_Weight = Platform_Wt(Elev, Start_Ang, End_Ang, Width, StackOD)
        End Function

        ''' <summary>
        ''' The parameters shadow the properties of the same names, so the formula uses only the
        ''' values passed in; only Override and Override_Wt come from the object.
        ''' </summary>
        Public Function Platform_Wt(ByVal Elev As Double, ByVal Start_Ang As Double, ByVal End_Ang As Double, ByVal Width As Double, Optional ByVal StackOD As Double = 3, Optional ByVal Diameters As clsDiameter_Collection = Nothing) As Double
            'Every platform set at elevation Elev has the weight calculated using the formula in B31E, page 20:
            'W = (165*d + 1150)*(c/360)*(a/3.5)^2
            'Where:
            'a = Width dimension 
            'c = Arc angle between edges of platform (degrees)
            'd = Outer diameter of tower at midpoint of platform arc angle at elevation Elev

            'Example number 2 in B31E appendix A (page 36) - Example number 1 is to check the formula, not example called to be checked here.
            '** Note this example assumes Width = Length (a = b), therefore a may not be specified according to B31E, Table A-11
            'I recommend specifying either length or width (may specify either one - but not both), per B31E, page 20, 2nd para.
            Dim Ang_Total As Double
            Try
                ' Angles run from Start_Ang to End_Ang through increasing degrees. When End is
                ' smaller the arc wraps past 0: Start 300, End 60 gives 360 - 300 + 60 = 120.
                ' Equal angles mean a full ring of 360.
                If End_Ang > Start_Ang Then
                    Ang_Total = End_Ang - Start_Ang
                ElseIf Start_Ang > End_Ang Then
                    Ang_Total = 360 - (Start_Ang) + (End_Ang - 0)
                ElseIf Start_Ang = End_Ang Then
                    Ang_Total = 360
                End If

                ' A diameter collection, when given, replaces the StackOD argument with the
                ' diameter found at Elev.
                If Not Diameters Is Nothing Then
                    StackOD = Diameters.FindDia(Elev, Nothing, False)
                Else
                    'would prefer to use stack od at given elevation ** Cannot use Elevation of given platform, as I am calculating, platform will have start and stop at same elevation, also most if not all platforms will have some buttresses under a portion of the plaform. So outer diameter could be larger under the buttress than at the platform edge - Therefore, choose the stack outer diameter at the midpoint of the platform arc rather than its elevation
                End If

                ' Example: StackOD 10 ft, 90 degree arc, Width 3.5 ft gives (1650 + 1150) * 0.25 *
                ' 1 = 700 lb. Width enters squared, so a 7 ft width gives four times that.
                Dim Wt As Double = (165 * StackOD + 1150) * (Ang_Total / 360) * (Width / Plat_Height) ^ 2
                ' Int drops the fraction, so 700.9 becomes 700; for negative values it rounds
                ' toward negative infinity.
                Wt = Int(Wt)  'integer value, no decimals
                ' Applied after the formula, so an override wins whatever the geometry.
                If Override = True Then Wt = Override_Wt
                Platform_Wt = Wt

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary> Calculate the angle subtended by the platform, in the stack plane
        ''' </summary>
        ''' 
        Public Function Total_Ang() As Double
            ' Same wrap-around rule as Platform_Wt; keep the two in step.
            Dim Ang_Total As Double
            Try
                If End_Ang > Start_Ang Then
                    Ang_Total = End_Ang - Start_Ang
                ElseIf Start_Ang > End_Ang Then
                    Ang_Total = 360 - (Start_Ang) + (End_Ang - 0)
                ElseIf Start_Ang = End_Ang Then
                    Ang_Total = 360
                End If
                Total_Ang = Ang_Total

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary> Calculate the wind area given a C-factor for the platform
        ''' </summary>
        ''' <param name="Cf_LandP">  Shape factor
        ''' </param>
        ''' <param name="Diameters">  Collection of riser diameters
        ''' </param>
        ''' <returns>  Total projected area in stack plane
        ''' </returns>
        ''' <remarks>  From ANSI B31E, Table A-12, page 21
        ''' Updates:
        '''             8/30/2007
        '''             9/9/08 - Modified to correct error for platform segments > 90 degrees
        ''' </remarks>

        Public Function Wind_Area(ByVal Cf_LandP As Double, ByVal Diameters As clsDiameter_Collection, ByVal Thickness As clsThickness_Collection) As Double
            ' Returns an area per foot of height; WindArea multiplies it by the platform height to
            ' get the total.
            Try
                ' A zero Width is replaced with Plat_Height on the object itself, so later weight
                ' and surface area calls see 3.5 as well.
                If Width = 0 Then Width = Plat_Height

                Dim Len_BC As Double  '  Length of platform in stack plane (dimension b in Figure A-4), in ft.
                ' Arcs up to 90 degrees project one width into the stack plane; wider arcs project
                ' both sides, hence twice the width.
                If Total_Ang() <= 90 Then
                    'Use figure A-4b to derive length 'b'. ** Note the label L in the Fig. is the length which is parallel to the stack plane edge (not the length perpendicular to the edge - length is along direction as the width is measured) and is referred to as width from herein - The website picture of calculation sheet seems to have those two identified letters backwards from the figure.
                    Len_BC = Width
                Else
                    'Use figure A-4c to derive length 'b'
                    Len_BC = 2 * Width
                End If

                Dim Area As Double  '  Wind area in the stack plane
                Dim D_midpt As Double  ' stack od at center of platform
                'Note the cross-sectional area of the stack is not included in the platform area, therefore the diameter must be the mid-diameter, NOT divided in half
                Dim StackOD As Double = Diameters.FindDia(Elev, Thickness, False)
                D_midpt = StackOD  ' This is the length perpendicular to the edge - from two sides equally spaced from center line
                ' Example: Width 3.5, arc 180, stack OD 10, Cf 1.2 gives (7 + 10) * 0.5 * 1.2 =
                ' 10.2.
                Area = ((Len_BC + D_midpt) * 0.5) * Cf_LandP

                ' The override replaces the whole result, shape factor included.
                If Override = True Then Area = Override_WindArea

                Return Area

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary> Calculate the projected wind area given the shape factor
        ''' </summary>
        ''' <remarks> Updates:
        '''             8/29/07
        ''' </remarks>

        Public Function Wind_Area(ByVal Cf_LandP As Double, ByVal StackOD As Double) As Double
            ' Same calculation as the overload above, but with the stack OD supplied directly; a
            ' change to one must be repeated in the other.
            Try
                If Width = 0 Then Width = Plat_Height

                Dim Len_BC As Double  '  Length of platform in stack plane (dimension b in Figure A-4), in ft.
                If Total_Ang() <= 90 Then
                    'Use figure A-4b to derive length 'b'. ** Note the label L in the Fig. is the length which is parallel to the stack plane edge (not the length perpendicular to the edge - length is along direction as the width is measured) and is referred to as width from herein - The website picture of calculation sheet seems to have those two identified letters backwards from the figure.
                    Len_BC = Width
                Else
                    'Use figure A-4c to derive length 'b'
                    Len_BC = 2 * Width
                End If


                Dim Area As Double  '  Wind area in the stack plane
                Dim D_midpt As Double  ' stack od at center of platform
                'Note the cross-sectional area of the stack is not included in the platform area, therefore the diameter must be the mid-diameter, NOT divided in half
                D_midpt = StackOD  ' This is the length perpendicular to the edge - from two sides equally spaced from center line
                Area = ((Len_BC + D_midpt) * 0.5) * Cf_LandP

                If Override = True Then Area = Override_WindArea

                Return Area

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Function Surf_Area(ByVal Diameters As clsDiameter_Collection, ByVal Thickness As clsThickness_Collection) As Double
            'Created pretty generic function to calculate surface area of a section of tubing which may be used for any or many loading conditions - may want to use for painting, coating, or icing weight calculations.
            'Note that platforms to either side of the stack structures are not included in the calcualted area.
            Try
                Dim Ang_Total As Double = Total_Ang() 'total angle of tubing section

                Dim D_midpt As Double  ' stack od at center of platform
                'Note the cross-sectional area of the stack is not included in the platform area, therefore the diameter must be the mid-diameter, NOT divided in half
                Dim StackOD As Double = Diameters.FindDia(Elev, Thickness, False)
                D_midpt = StackOD
                ' Outer diameter of the platform ring: the stack plus one width on each side.
                Dim Area As Double = D_midpt + 2 * Width 'Cross-section of platform
                ' Annulus between the outer and stack diameters, scaled by the arc. Example: OD
                ' 10, Width 3.5, 180 degrees gives pi/4 * (17^2 - 10^2) * 0.5 = pi/4 * 189 * 0.5,
                ' about 74.2 sq ft.
                Area = (System.Math.PI / 4) * (((Area) ^ 2 - (D_midpt) ^ 2)) * (Ang_Total / 360) '^2's are out of formula, inch sign omitted for ft here 

                Return Area

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Function Clone() As clsPlatform
            ' All copied properties are value types, so the clone can be edited without touching
            ' the original.
            Dim obj As New clsPlatform
            With obj
                .Elev = Elev
                .Start_Ang = Start_Ang
                .End_Ang = End_Ang
                .Weight = Weight
                .Width = Width
                .Override_WindArea = Override_WindArea
                .Override = Override
            End With
            Return obj
        End Function
    End Class

    ''' <summary>
    ''' Collection of platforms, read and written through FileIO and used for weight, load and wind
    ''' area output.
    ''' </summary>
    Public Class clsPlatform_Collection : Inherits CollectionBase


        Public Elev_Adj As Double

        '  Platforms Collection
        '''<summary>Add a new platform object to the platforms collection
        '''</summary>
        '''<remarks>Updates: 
        '''            1. 8/29/07</remarks>
        Public Sub Add(ByVal Inst As clsPlatform) ' Add a blank row
            List.Add(Inst)
        End Sub

        '''<summary>Add a new platform object to the platforms collection</summary>
        Public Sub Add(ByVal _Elev As Double, ByVal _Start_ang As Double, ByVal _End_Ang As Double, ByVal _Weight As Double, ByVal _Width As Double, Optional ByVal _Override_WindArea As Double = 0, Optional ByVal _Override As Boolean = False)
            '  Adds a new row to the Platforms collection
            Dim Inst As New clsPlatform
            Inst.Add(_Elev, _Start_ang, _End_Ang, _Weight, _Width, _Override_WindArea, _Override)
            List.Add(Inst)
        End Sub

        ''' <summary> Remove a row from the platforms collection
        ''' 
        ''' </summary>
        ''' <param name="index">  Row to be deleted
        ''' </param>
        '''<remarks>
        ''' Updates:
        '''         1. 04/04/2007   Created
        '''</remarks>
        Public Sub Remove(ByVal index As Integer)
            ' Check to see if the index is greater than or equal to the count 
            ' of items in the Collection or less than zero to avoid an error. 
            If index > Count - 1 Or index < 0 Then MessageBox.Show("Index Not valid!") Else List.RemoveAt(index)
        End Sub

        ''' <summary> Default Property - gets platform element at given index
        ''' </summary>
        ''' <param name="index">  Platform index for requested platform element
        ''' </param>
        ''' <value>  Platform class object
        ''' </value>
        ''' <remarks> Default property Get of platform object
        ''' </remarks>
        ''' 
        Public Default ReadOnly Property Item(ByVal index As Integer) As clsPlatform
            Get
                ' Reading one past the end appends a blank platform (zeros, width Plat_Height) and
                ' returns it; an index further beyond still fails in List.Item. Strip_Zeros later
                ' drops such blank rows.
                If index + 1 > List.Count Then Add(0, 0, 0, 0, Plat_Height, 0, False)
                Return CType(List.Item(index), clsPlatform)
            End Get
        End Property

        ''' <summary> Write platforms to console
        ''' </summary>
        Public Sub ConsoleWriteline()
            For Each plat As clsPlatform In List
                Dim output As String = " Elev = " & plat.Elev.ToString
                output &= "  Start Ang = " & plat.Start_Ang.ToString
                output &= "  End Ang = " & plat.End_Ang.ToString
                System.Console.WriteLine(output)
            Next
        End Sub

        '''<summary>Read/Write the platform inputs from the DATA File
        '''</summary>
        '''<remarks>
        '''Updates:
        '''   1. 08/28/07 - Platform object
        ''' </remarks>
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)
            Try
                ' Reading always starts from an empty collection, so afterwards the file is the
                ' only source of platforms.
                If ReadOrWrite = "READ" Then Me.Clear()
                Dim objPlat As clsPlatform

                Dim TempS As String = Variable & "_Platform_Num"
                Dim PlatNum As Integer = Me.List.Count  '  Number of Platforms
                Dim PlatCount As Integer = -1

                Dim blnAdd As New ArrayList

                ' Extract keeps only platforms with BotEl < Elev <= TopEl for a new stack. On READ
                ' the collection has just been cleared, so this loop does nothing then.
                If Extract = True Then
                    'Determine the number of platforms to extract and if they are to be extracted or not
                    PlatNum = 0

                    For ii As Integer = 0 To List.Count - 1
                        If ReadOrWrite = "READ" Then  'Need to create platform object to be added to the collection
                            objPlat = New clsPlatform
                        Else  'write
                            objPlat = CType(List.Item(ii), clsPlatform)
                        End If

                        With objPlat
                            If .Elev <= TopEl And .Elev > BotEl Then 'If the platform elevation is between the bottom and top elevation, then add it to the new stack
                                ' On write this shifts the stored platform itself, so after an
                                ' extract its Elev in this collection is relative to BotEl too.
                                ' Example: Elev 120 with BotEl 100 becomes 20.
                                .Elev -= BotEl
                                blnAdd.Add(True)
                            Else
                                blnAdd.Add(False)
                            End If

                            If blnAdd(blnAdd.Count - 1) = True Then 'Indicates whether this platform will be extracted or not
                                PlatNum += 1
                            End If
                        End With
                    Next
                End If

                ' The count line comes before the per-platform lines; with Extract it holds only
                ' the platforms in range, matching the keys written below.
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Platform_Num", PlatNum)

                ' Without Extract every record is handled, so the flags are all True and are
                ' indexed by loop position.
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    For ii As Integer = 0 To PlatNum - 1
                        blnAdd.Add(True)  'Set all to true so that the count matches the counter for reading so that no platform data is added
                    Next
                End If

                PlatCount = -1

                ' Loop over every platform again; blnAdd skips those out of range, while PlatCount
                ' numbers only the ones written, keeping keys consecutive from 0.
                If ReadOrWrite = "WRITE" And Extract = True Then PlatNum = List.Count  'Number of platforms to be extracted has already been determined

                For ii As Integer = 0 To PlatNum - 1
                    objPlat = New clsPlatform

                    If ReadOrWrite = "WRITE" Then  'write the data that was read from the ini file
                        objPlat = CType(List.Item(ii), clsPlatform)
                    End If

                    With objPlat
                        If blnAdd(ii) = True Then  'Between TopEl and BotEl elevations, also set by the user
                            PlatCount += 1  'Keeps looping of each platform to be added roaming through each platform in the list
                            ' Keys look like <Variable>_Platform_<n>_ELEV; reader and writer must
                            ' build them the same way.
                            TempS = Variable & "_Platform_" & MecaLibrary.MecaGeneral.StrInt(PlatCount) & "_"  'count starts with the 0th element
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, TempS & "ELEV", .Elev)
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, TempS & "START_ANG", .Start_Ang)
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, TempS & "END_ANG", .End_Ang)
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, TempS & "WEIGHT", .Weight)
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, TempS & "WIDTH", .Width, Plat_Height)
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, TempS & "OVERRIDE_WINDAREA", .Override_WindArea)
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, TempS & "OVERRIDE", .Override, False)
                        End If
                    End With

                    ' On READ each record becomes a new platform, in file order.
                    If ReadOrWrite = "READ" Then Me.Add(objPlat)  'Add the item to the stack object
                Next

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>Generates tabular data of the platform inputs provided by the user.</summary>
        Public Function Generate_Output(ByVal Units As String, ByVal Diameters As clsDiameter_Collection, ByVal Thickness As clsThickness_Collection, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection
            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection

            Try
                ' Removes blank rows (zero elevation and both angles zero) from the collection
                ' itself before tabulating.
                Strip_Zeros()

                Dim ElevArray As New ArrayList
                Dim StartAngArray As New ArrayList
                Dim EndAngArray As New ArrayList
                Dim WeightArray As New ArrayList
                Dim Length As New ArrayList
                Dim OD As New ArrayList

                Dim myOD As Double

                For ii As Integer = 0 To List.Count - 1
                    Dim objPlat As clsPlatform = CType(List.Item(ii), clsPlatform)
                    With objPlat
                        myOD = Diameters.FindDia(objPlat.Elev, Thickness, False)
                        ElevArray.Add(.Elev)
                        StartAngArray.Add(.Start_Ang)
                        EndAngArray.Add(.End_Ang)
                        Length.Add(.Width)
                        OD.Add(myOD)
                        WeightArray.Add(.Weight)
                    End With
                Next

                Dim TableDefault As New MecaLibrary.MecaTables.clsTableData

                With TableDefault
                    .Cols.AddCol("Plat Elev", "", MecaLibrary.MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevArray, "ENGLISH", Units)
                    .Cols.AddCol("Start Ang", "", MecaLibrary.MecaUnits.Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, StartAngArray, "ENGLISH", Units)
                    .Cols.AddCol("End Ang", "", MecaLibrary.MecaUnits.Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, EndAngArray, "ENGLISH", Units)
                    .Cols.AddCol("Width", "", MecaLibrary.MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Length, "ENGLISH", Units)
                    .Cols.AddCol("Stack OD", "", MecaLibrary.MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, OD, "ENGLISH", Units)
                    .Cols.AddCol("Weight", "", MecaLibrary.MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, WeightArray, "ENGLISH", Units)
                    .SetAll("    Platforms", "Platforms:", "", 4, 70, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                End With
                Output.AddTable(TableDefault, Nothing)
                Output.AddBlank()

                Return Output

            Catch ex As Exception

                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Two entries per platform, floor then floor + Plat_Height, in collection order and not
        ''' sorted.
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList
            Dim OutputArraylist As New ArrayList

            Try
                For ii As Integer = 0 To List.Count - 1
                    Dim objPlat As clsPlatform = CType(List.Item(ii), clsPlatform)
                    With objPlat
                        OutputArraylist.Add(.Elev)
                        OutputArraylist.Add(.Elev + Plat_Height)
                    End With
                Next
                Return OutputArraylist
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Sub Strip_Zeros()
            Try
                ' Counts down so RemoveAt does not shift items not yet checked.
                For ii As Integer = Me.List.Count - 1 To 0 Step -1
                    Dim objPlat As clsPlatform = CType(List.Item(ii), clsPlatform)

                    With objPlat
                        ' Only rows with zero elevation and both angles zero are removed; a
                        ' zero-weight platform with an arc stays.
                        If .Elev = 0 And .Start_Ang = 0 And .End_Ang = 0 Then
                            List.RemoveAt(ii)
                        End If
                    End With
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>Accumulate Riser Platform Weight and Center of Gravity</summary>
        '''<paramref name="Wt" type="single">Total Stack Weight</paramref>
        '''<paramref name="COG" type="single">Center of Gravity</paramref>
        Public Sub Wt_COG(ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByVal _Units As String, ByVal Loads As MecaLibrary.MembJointLoads.clsRisMembJointLoad_Collection, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, ByVal Diameters As clsDiameter_Collection, ByVal Stack_Ht As Double)
            Try
                ' Wt and COG are overwritten, not added to.
                If Me.List.Count > 0 Then
                    Wt = 0
                    COG = 0
                    Dim Elev_Array As New ArrayList
                    Dim Start_Ang_Array As New ArrayList
                    Dim End_Ang_Array As New ArrayList
                    Dim Wt_Array As New ArrayList
                    Dim Wt_COG_Array As New ArrayList
                    Dim OD_Array As New ArrayList

                    Dim Width_Array As New ArrayList

                    For ii As Integer = 0 To List.Count - 1
                        Dim objPlat As clsPlatform = CType(List.Item(ii), clsPlatform)

                        With objPlat
                            Elev_Array.Add(.Elev)
                            Start_Ang_Array.Add(.Start_Ang)
                            End_Ang_Array.Add(.End_Ang)
                            Width_Array.Add(.Width)
                            Dim d As Double = Diameters.FindDia(.Elev, Nothing, False)
                            OD_Array.Add(d)

                            Wt += .Weight
                            ' Moment sum, divided by the total weight after the loop. Example: 500
                            ' lb at 20 ft and 300 lb at 60 ft give 28000 / 800 = 35 ft.
                            COG += .Weight * .Elev

                            Wt_COG_Array.Add(.Elev)
                            Wt_Array.Add(.Weight)

                            ' Only platforms with weight get a load; each weight is spread evenly
                            ' upward from the floor over Plat_Height.
                            If .Weight > 0 Then
                                Dim plancher As Double = .Elev
                                Dim plafond As Double = .Elev + Plat_Height
                                Dim botElev As Boolean = False

                                ' A platform reaching past the stack top is cut at Stack_Ht, which
                                ' raises the load per foot. Example: 700 lb at Stack_Ht - 1 gives
                                ' 700 lb/ft over 1 ft instead of 200 lb/ft over 3.5 ft.
                                If plafond > Stack_Ht Then
                                    If MecaLibrary.MecaFunctions.ElevMatch(plancher, Stack_Ht) Then
                                        botElev = True
                                        ' A platform at the stack top would have zero span; a 1 ft
                                        ' span makes the magnitude equal to the weight, applied as
                                        ' a joint load at Stack_Ht.
                                        plafond = plancher + 1
                                    Else
                                        plafond = Stack_Ht
                                    End If
                                End If

                                Dim magnitude As Double = .Weight / (plafond - plancher)
                                If botElev Then
                                    Loads.AddJointLd("Platform", Stack_Ht, magnitude, "Dead", magnitude)

                                Else
                                    Loads.AddMembUni_lb_per_ft("Platform", plafond, plancher, magnitude, "Dead", magnitude)
                                End If


                            End If

                        End With
                    Next

                    Elev_Array.Add("Total")
                    Start_Ang_Array.Add("")
                    End_Ang_Array.Add("")
                    Width_Array.Add("")
                    OD_Array.Add("")

                    ' If every weight is zero, 0 / 0 gives NaN for COG.
                    COG /= Wt
                    ' The total is summed before the total row is appended, so it equals Wt.
                    Wt_Array.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(Wt_Array))
                    Wt_COG_Array.Add(COG)
                    Output.AddWtCog("Platforms", Wt, COG, TOC)

                    Dim TableDefault As New MecaLibrary.MecaTables.clsTableData

                    With TableDefault
                        .Cols.AddCol("Plat Elev", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev_Array, "ENGLISH", _Units)
                        .Cols.AddCol("Start Ang", "", MecaLibrary.MecaUnits.Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, Start_Ang_Array, "NONE", _Units)
                        .Cols.AddCol("End Ang", "", MecaLibrary.MecaUnits.Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, End_Ang_Array, "NONE", _Units)
                        .Cols.AddCol("Width", "", MecaLibrary.MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Width_Array, "ENGLISH", _Units)
                        .Cols.AddCol("Stack OD", "", MecaLibrary.MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, OD_Array, "ENGLISH", _Units)
                        .Cols.AddCol("Elev COG", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Wt_COG_Array, "ENGLISH", _Units)
                        .Cols.AddCol("Weight", "", MecaLibrary.MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, Wt_Array, "ENGLISH", _Units)

                        .SetAll("", "", "", 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)

                    End With

                    Output.AddTable(TableDefault, Nothing)
                    Output.AddBlank()
                Else
                    ' With no platforms the caller gets Nothing back for Output, not an empty
                    ' collection.
                    Output = Nothing
                    Wt = 0
                    COG = 0
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub Delete_Zeros()
            Try
                For ii As Integer = Me.List.Count - 1 To 0 Step -1
                    Dim objPlat As clsPlatform = CType(List.Item(ii), clsPlatform)

                    With objPlat
                        ' A different test from Strip_Zeros: zero elevation and zero weight, with
                        ' the angles ignored.
                        If .Elev = 0 And .Weight = 0 Then
                            List.RemoveAt(ii)
                        End If
                    End With
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        '''<summary>Generates platform wind area data</summary>
        '''<param name="RisElems" type="clsRisElem_Collection">Collection of risers</param>
        '''<param name="Codes" type="clsCodes">Codes object</param>
        '''<returns></returns>
        ''' <remarks>
        ''' Updates: 
        ''' 1.  8/24/2007    Modified for new collection class
        ''' </remarks>
        Public Function WindArea(ByRef RisElems As clsRisElem_Collection, ByVal Codes As Module_Codes.clsCodes, ByVal Units As String) As MecaLibrary.MecaOutput.clsOutput_Collection
            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection

            Try
                If Me.List.Count > 0 Then
                    Dim ElevTopArray As New ArrayList
                    Dim ElevArray As New ArrayList
                    Dim ShapeFactArray As New ArrayList
                    Dim WindAreaTotArray As New ArrayList
                    Dim WindAreaArray As New ArrayList

                    For Each objplat As clsPlatform In List
                        With objplat
                            ' Platforms at or below elevation 0 get no wind area and no table row.
                            If .Elev > 0 Then
                                Dim LowerElemIndex As Integer = 0, UpperElemIndex As Integer = 0
                                Dim HtWindArea As Double
                                Dim HtTot As Double
                                ' If element 0 is less than Plat_Height above the platform, the
                                ' height is clipped to that distance and element 0 itself is left
                                ' out.
                                If RisElems.Item(0).Elev - .Elev < Plat_Height Then
                                    HtTot = RisElems.Item(0).Elev - .Elev
                                    LowerElemIndex = 1
                                    UpperElemIndex = RisElems.FindIndex(.Elev) - 1
                                Else
                                    HtTot = Plat_Height
                                    LowerElemIndex = RisElems.FindIndex(.Elev + HtTot)
                                    UpperElemIndex = RisElems.FindIndex(.Elev) - 1
                                End If

                                ' Every element from the platform top down to just above its floor
                                ' gets the per-foot area, using its own OD and the shape factor at
                                ' its elevation.
                                For zz As Integer = LowerElemIndex To UpperElemIndex
                                    Dim objRisElem As clsRisElem = RisElems.Item(zz)
                                    HtWindArea = .Wind_Area(Codes.Shape_Fac_LandP(RisElems.Item(zz).Elev), objRisElem.OD)

                                    objRisElem.WindAreas.Platform += HtWindArea
                                Next
                                'Compile results for table
                                ElevTopArray.Add(.Elev + HtTot)
                                ElevArray.Add(.Elev)
                                ShapeFactArray.Add(Codes.Shape_Fac_LandP(.Elev + HtTot))
                                ' Total is the per-foot area from the last element in the range
                                ' times the platform height.
                                WindAreaTotArray.Add(HtWindArea * HtTot)
                                WindAreaArray.Add(HtWindArea)
                            End If
                        End With
                    Next

                    Dim TableDefault As New MecaLibrary.MecaTables.clsTableData

                    With TableDefault
                        .Cols.AddCol("Elev Top", "", MecaLibrary.MecaUnits.Unit_Elev, HorizontalAlignment.Left, HorizontalAlignment.Center, ElevTopArray, "ENGLISH", Units)
                        .Cols.AddCol("Elev Bot", "", MecaLibrary.MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevArray, "ENGLISH", Units)
                        .Cols.AddCol("Shape Factor", "", MecaLibrary.MecaUnits.Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, ShapeFactArray, "ENGLISH", Units)
                        .Cols.AddCol("Wind Area", "", MecaLibrary.MecaUnits.Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, WindAreaArray, "ENGLISH", Units)
                        .Cols.AddCol("Tot Wind Area", "", MecaLibrary.MecaUnits.Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, WindAreaTotArray, "ENGLISH", Units)

                        .SetAll("    Platforms", "Wind Area: Platforms", "", 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)

                    End With

                    Dim TOC As New MecaLibrary.MecaOutput.clsTOC_Collection

                    Output.AddTable(TableDefault, Nothing)
                    Output.AddBlank()
                End If
                Return Output

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>Read Riser platform from input file.</summary>
        '''<paramref name="filename" type="string">file name</paramref>
        '''<paramref name="versionnum" type="integer">Version of the input file read</paramref>
        ''' <remarks>8/27/07
        ''' </remarks> 
        Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
            Try
                Dim stest As String
                Dim Plat_Key As Short
                Dim a_keyword As Short
                Dim StartElev As Double
                Dim StartAng As Double
                Dim EndAng As Double
                Dim MemberOD As Double
                Dim MemberThick As Double
                Dim PlatNum As Integer
                Dim intFile As Integer = FreeFile()

                ' Reads the older text input format; findkeyword moves the file to the line after
                ' "= platform".
                FileOpen(intFile, filename, OpenMode.Input)
                Seek(intFile, 1)
                ' The file number goes to findkeyword through a Short and comes back the same way.
                a_keyword = CShort(intFile)
                findkeyword(a_keyword, "platform", Plat_Key)
                intFile = CInt(a_keyword)
                ' 99 means the keyword was not found before the end of file, so nothing is read
                ' and the collection is kept.
                If Plat_Key <> 99 Then
                    ' Lines starting with * are skipped; the first other line holds the platform
                    ' count.
                    Do
                        stest = LineInput(intFile)
                        stest = LTrim(RTrim(stest))
                    Loop Until Left(stest, 1) <> "*"
                    PlatNum = CInt(Val(stest))
                    Me.Clear()
                    For j As Integer = 1 To PlatNum
                        ' The record layout depends on the file version: above 5099 there are five
                        ' fields, 5019 to 5099 has no start angle, and older files have neither
                        ' start angle nor OD.
                        If versionnum > 5099 Then
                            Input(intFile, StartElev)
                            Input(intFile, StartAng)
                            Input(intFile, EndAng)
                            Input(intFile, MemberThick)
                            Input(intFile, MemberOD)
                        ElseIf versionnum >= 5019 Then '5.1 file format
                            Input(intFile, StartElev)
                            Input(intFile, EndAng)
                            Input(intFile, MemberThick)
                            Input(intFile, MemberOD)
                        Else
                            Input(intFile, StartElev)
                            Input(intFile, EndAng)
                            Input(intFile, MemberThick)
                        End If
                        ' A row is kept only with a positive elevation, differing angles and a
                        ' positive fifth field. The fourth field becomes Weight and the fifth
                        ' becomes Width.
                        If StartElev > 0 And StartAng <> EndAng And MemberOD > 0 Then
                            Me.Add(StartElev, StartAng, EndAng, MemberThick, MemberOD, 0, False)
                        End If
                    Next
                End If
                FileClose(intFile)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Private hv As String
        Private hx As String
        Private hz As Short
        Private hw As String
        Private hy As String

        ''' <summary>  Find keyword.
        ''' </summary>
        ''' <remarks> 8/27/07
        ''' </remarks>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            Try
                Dim sdum As String

                ' 0 means found; 99 means the end of file was reached without a match.
                retval = 0
                Do

                    hy = LineInput(CInt(index))
                    hw = MecaLibrary.MecaFileIO.StripQuotesEnds(hy)
                    hv = Left(LTrim(hw), 1)
                    '= sign denotes contents of variable name
                    If hv = "=" Then
                        ' Text after the "=" is trimmed and compared to keyword ignoring case; a
                        ' match leaves the file at the next line.
                        hw = RTrim(LTrim(Right(hw, Len(hw) - 1)))
                        hz = CShort(Len(hw))
                        hx = Right(hw, CInt(hz))
                        sdum = UCase(Trim(hx))
                        If sdum = UCase(Trim(keyword)) Then
                            Exit Sub
                        End If
                    End If
                    ' The end check follows the compare, so a keyword on the last line is still
                    ' found.
                    If EOF(CInt(index)) Then Exit Do
                Loop
                If EOF(CInt(index)) Then
                    retval = 99
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Private ReadOnly Property getAppDataPath() As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString + "\BribeLor"
            End Get
        End Property

        ''' <summary> Creates a new platform collection object from the current collection object
        ''' 
        ''' </summary>
        ''' <returns>  the cloned collection object
        ''' </returns>
        ''' <remarks>
        ''' Updates:
        ''' 1.  12/02/2007 - Created
        ''' </remarks>
        Public Function Clone() As clsPlatform_Collection
            Dim obj As New clsPlatform_Collection
            ' Each platform is cloned, so the copy's platforms are separate objects.
            For Each Inst As clsPlatform In List
                Dim objT As clsPlatform = Inst.Clone
                obj.Add(objT)
            Next
            Return obj
        End Function


    End Class
End Module
