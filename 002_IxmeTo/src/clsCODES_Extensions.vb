' Holds the CICIND 1999 wind, vortex-shedding and fatigue input objects, and extends the CICIND
' 2010 actual-stress result with pass/fail logic and a collection around it. Each input class
' follows the same cycle: values come in through SetAll or FileIO, UserInput_Setup builds a
' clsUserInputCollection and stores it in UserInput, and UserInput_GetFromForm and
' UserInput_SetValToForm move values between that collection and a DataGridView by row key. Setup
' must therefore run before either grid method, because both go through the UserInput property.
' The stress collection reports FAIL as soon as any member's worst case ratio exceeds 1.0.
Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.Meca_WindConversion

Imports MecaLibrary.MecaInput

Public Module Code_CICIND99
    Public Class clsWind_CICIND99
        Public Property CodeName As String
        Public Property V As Double
        Public Property TopoFactor As Double
        Public Property InterFactor As Double

        Public Property UserInput As MecaInput.clsUserInputCollection

        Public Property CodeDesc As String
        ''' <summary>
        ''' A new clsWindConversion is built on every read, so the current V is used each time. The
        ''' other arguments to SetAll are passed unchanged.
        ''' </summary>
        Public ReadOnly Property Basis As clsWindConversion
            Get
                Dim Temp As New clsWindConversion
                Temp.SetAll("CICIND 1999", V, 600, 50, True)
                Return Temp
            End Get
        End Property

        Sub SetAll(ByVal _V As Double, ByVal _TopoFactor As Double, ByVal _InterFactor As Double)
            V = _V
            TopoFactor = _TopoFactor
            InterFactor = _InterFactor
        End Sub


        ''' <summary>
        ''' One routine serves both loading and saving, depending on ReadOrWrite, so the key strings
        ''' and their order must stay the same for both. The trailing values (30, 1.0, 1.0) are
        ''' handed to LineIO with each key. Unlike the vortex and fatigue keys, these keys carry no
        ''' "CODES." prefix.
        ''' </summary>
        Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)
            Try

                LineIO(objSR, objSW, ReadOrWrite, "WIND_CICIND99.V", V, 30)
                LineIO(objSR, objSW, ReadOrWrite, "WIND_CICIND99.TOPOFACTOR", TopoFactor, 1.0)
                LineIO(objSR, objSW, ReadOrWrite, "WIND_CICIND99.INTERFACTOR", InterFactor, 1.0)


            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' The first row is a TITLE row showing CodeDesc. The keys "V", "TopoFactor" and
        ''' "InterFactor" must match the keys used by UserInput_GetFromForm and
        ''' UserInput_SetValToForm.
        ''' </summary>
        Function UserInput_Setup(Units As String) As MecaInput.clsUserInputCollection

            ' This local collection shadows the UserInput property until the assignment below
            ' stores it.
            Dim UserInput As New MecaInput.clsUserInputCollection
            Try
                With UserInput
                    .Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc)
                    .Add("V", "Wind Speed", V, Units, MecaUnits.Unit_Velocity, "DOUBLE", "Wind speed based upon 50 year return, 3 second gust")
                    .Add("TopoFactor", "Topographical Factor", TopoFactor, Units, MecaUnits.Unit_Velocity, "DOUBLE", "Topographical Factor (See 7.2.2.3)")
                    .Add("InterFactor", "Interference Factor", InterFactor, Units, MecaUnits.Unit_Velocity, "DOUBLE", "Interference Factor (See 7.2.2.3)")
                End With
                ' Storing the collection is what lets the grid methods find their rows. Until
                ' Setup has run, the property is never assigned here.
                Me.UserInput = UserInput
                Return UserInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads each value back from the grid by the same keys Setup added, passing Units with
        ''' each lookup.
        ''' </summary>
        Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                V = UserInput.GetValFromDGV("V", Units, dgv)
                TopoFactor = UserInput.GetValFromDGV("TopoFactor", Units, dgv)
                InterFactor = UserInput.GetValFromDGV("InterFactor", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Mirror of UserInput_GetFromForm: writes the current property values into the grid rows
        ''' with the same keys.
        ''' </summary>
        Sub UserInput_SetValToForm(ByRef dgv As DataGridView, ByVal Units As String)
            Try
                UserInput.SetValToDGV("V", V, Units, dgv)
                UserInput.SetValToDGV("TopoFactor", TopoFactor, Units, dgv)
                UserInput.SetValToDGV("InterFactor", InterFactor, Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Only the three numeric inputs are copied. CodeName, CodeDesc and UserInput stay at their
        ''' defaults on the copy, so UserInput_Setup has to be called on it before any grid method.
        ''' </summary>
        Friend Function Clone() As clsWind_CICIND99
            Dim Temp As New clsWind_CICIND99
            With Temp
                .V = V
                .TopoFactor = TopoFactor
                .InterFactor = InterFactor
            End With
            Return Temp

        End Function

    End Class


    ''' <summary>
    ''' Vortex-shedding inputs. Group selects between a single stack, a group (which uses Spacing)
    ''' and a custom Strouhal number (Custom_S).
    ''' </summary>
    Public Class clsVortex_CICIND99
        Public Property CodeName As String
        Public Property CodeDesc As String
        Public Property Location As String = "Sea" '"Other"
        Public Property Spacing As Double
        Public Property Custom_S As Double
        Public Property Group As String = "Single" '"Custom", "Group"
        Public Property UserInput As MecaInput.clsUserInputCollection


        ''' <summary>
        ''' The parameter order (Location, Group, Spacing, Custom_S) differs from the assignment
        ''' order below. Callers must follow the signature.
        ''' </summary>
        Sub SetAll(ByVal _Location As String, ByVal _Group As String, ByVal _Spacing As Double, ByVal _Custom_S As Double)
            Location = _Location
            Custom_S = _Custom_S
            Spacing = _Spacing
            Group = _Group
        End Sub

        ''' <summary>
        ''' Keys are built from the "CODES.VORTEX_CICIND99." prefix. The 0.2 passed for CUSTOM_S
        ''' matches the single-stack Strouhal number quoted in the Setup help text.
        ''' </summary>
        Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)
            Try
                Dim BaseString As String = "CODES.VORTEX_CICIND99."
                LineIO(objSR, objSW, ReadOrWrite, BaseString & "LOCATION", Location, "Sea")
                LineIO(objSR, objSW, ReadOrWrite, BaseString & "GROUP", Group, "Single")
                LineIO(objSR, objSW, ReadOrWrite, BaseString & "CUSTOM_S", Custom_S, 0.2)
                LineIO(objSR, objSW, ReadOrWrite, BaseString & "SPACING", Spacing, 0)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' The rows built depend on Group at the moment of the call. For example, Group = "Single"
        ''' gives only the title, Arrange and Location rows, while "Group" adds Spacing and "Custom"
        ''' adds S. After the dropdown changes, Setup has to run again for the matching row to
        ''' appear.
        ''' </summary>
        Function UserInput_Setup(ByVal Units As String) As MecaInput.clsUserInputCollection

            Dim UserInput As New MecaInput.clsUserInputCollection
            Try
                With UserInput
                    .Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc)

                    Dim Tempar As New ArrayList
                    Dim Helper As String = MecaFunctions.MultiLine("Single = A Single Stack (St = 0.2)", "Group  = 2 or More Identical Steel Stacks WIthout Coupling", "Custom = Enter a custom value for the strouhal number")
                    Tempar.Add("Single") : Tempar.Add("Group") : Tempar.Add("Custom")
                    ' The dropdown key is "Arrange", not "Group", and it holds the Group property.
                    ' The grid methods use the same key.
                    .AddDropDown("Arrange", "Stack Arrangement", Group, Tempar, Helper, "NONE", "", CodeName & "Custom")

                    If Group = "Group" Then
                        ' This row passes "ENGLISH" rather than the Units argument used by the S
                        ' and Location rows.
                        .Add("Spacing", "Center to center stack spacing (Only required for Group)", Spacing, "ENGLISH", MecaUnits.Unit_Len_Big, "DOUBLE", "The spacing is only applicable if there is a 'Group' of stack, otherwise ignore this input since it's not used.")
                    End If
                    If Group = "Custom" Then
                        Dim CustomHelper As String = MecaFunctions.MultiLine("If 'Custom' is selected above, then manually enter a value ", "for strouhal number.  This value could be based upon testing,", "past experience, or other tehnical papers or publications. ")
                        .Add("S", "Manually entered Strouhal Number (Only used for Custom)", Custom_S, Units, MecaUnits.Unit_None4, "DOUBLE", CustomHelper)
                    End If


                    Dim TmpAr As New ArrayList : TmpAr.Add("Sea") : TmpAr.Add("Other")
                    Dim Helper2 As String = MecaFunctions.MultiLine("Sea", "Other")
                    ' The Location dropdown offers exactly the two values FileIO and the property
                    ' default use, "Sea" and "Other".
                    .AddDropDown("Location", "Chimney Location", Location, TmpAr, Helper2, Units)

                End With
                Me.UserInput = UserInput
                Return UserInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' All four keys are read whatever Group is. The Spacing and S rows exist only when Setup
        ''' added them, so what these two reads return depends on how GetValFromDGV treats a key
        ''' that is not in the collection.
        ''' </summary>
        Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Group = UserInput.GetValFromDGV("Arrange", Units, dgv)
                Spacing = UserInput.GetValFromDGV("Spacing", Units, dgv)
                Custom_S = UserInput.GetValFromDGV("S", Units, dgv)
                Location = UserInput.GetValFromDGV("Location", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Sub UserInput_SetValToForm(ByRef dgv As DataGridView, ByVal Units As String)
            Try
                UserInput.SetValToDGV("Arrange", Group, Units, dgv)
                UserInput.SetValToDGV("Spacing", Spacing, Units, dgv)
                UserInput.SetValToDGV("S", Custom_S, Units, dgv)
                UserInput.SetValToDGV("Location", Location, Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' The copy gets the four inputs only. CodeName, CodeDesc and UserInput are not carried
        ''' over.
        ''' </summary>
        Friend Function Clone() As clsVortex_CICIND99
            Dim Temp As New clsVortex_CICIND99
            With Temp
                .Group = Group
                .Spacing = Spacing
                .Custom_S = Custom_S
                .Location = Location
            End With
            Return Temp
        End Function


    End Class

    ''' <summary>
    ''' Fatigue inputs: an integer construction detail category and a design life in years. Help is
    ''' only the caption value of the help button row.
    ''' </summary>
    Public Class clsFatigue_CICIND99
        Public Property CodeName As String
        Public Property CodeDesc As String
        Public Property Category As Integer
        Public Property Help As String = "Category Help"
        Public Property Life As Double
        Public Property UserInput As MecaInput.clsUserInputCollection

        ''' <summary>
        ''' Help is not set here, so it keeps its property default.
        ''' </summary>
        Sub SetAll(ByVal _Category As Integer, ByVal _Life As Double)
            Category = _Category
            Life = _Life
        End Sub

        Function UserInput_Setup(Units As String) As MecaInput.clsUserInputCollection

            Dim UserInput As New MecaInput.clsUserInputCollection
            Try
                With UserInput
                    .Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc)
                    .Add("Category", "Construction Detail Category", Category, "ENGLISH", MecaUnits.Unit_None0, "INTEGER", "Construction Detail Category: Integer Value")
                    ' The BUTTON row takes Help as its value and CodeName & "Category Help" as its
                    ' extra argument. The grid methods never read or write this row.
                    .Add("Category_Help", "More Information on Categories.", Help, Units, Unit_None3, "BUTTON", "Category Help", "", CodeName & "Category Help")
                    .Add("Life", "Fatigue Life of Stack in Years", Life, Units, MecaUnits.Unit_Years, "DOUBLE")
                End With
                Me.UserInput = UserInput
                Return UserInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Category = UserInput.GetValFromDGV("Category", Units, dgv)
                Life = UserInput.GetValFromDGV("Life", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Sub UserInput_SetValToForm(ByRef dgv As DataGridView, ByVal Units As String)
            Try
                UserInput.SetValToDGV("Category", Category, Units, dgv)
                UserInput.SetValToDGV("Life", Life, Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Keys are built from the "CODES.FATIGUE_CICIND99." prefix, with 36 passed for CATEGORY
        ''' and 50 for LIFE.
        ''' </summary>
        Sub FILEIO(OBJSR As StreamReader, OBJSW As StreamWriter, READORWRITE As String)
            Try
                Dim BaseString As String = "CODES.FATIGUE_CICIND99."
                LineIO(OBJSR, OBJSW, READORWRITE, BaseString & "CATEGORY", Category, 36)
                LineIO(OBJSR, OBJSW, READORWRITE, BaseString & "LIFE", Life, 50)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Only Category and Life are copied. Help gets its default again through the new instance.
        ''' </summary>
        Friend Function Clone() As clsFatigue_CICIND99
            Dim Temp As New clsFatigue_CICIND99
            With Temp
                .Category = Category
                .Life = Life
            End With
            Return Temp
        End Function

    End Class


End Module



Partial Module Code_CICIND10

    Partial Public Class clsActual_CICIND10

        ''' <summary>
        ''' The positional names do not match the fields: _fa is stored in fn and _fc in fo, while
        ''' the rest map by name. LoadIndex is the only integer.
        ''' </summary>
        Sub SetAll(ByVal _ElBot As Double, ByVal _Shear As Double, ByVal _Moment As Double, ByVal _Vertical As Double,
                   ByVal _fa As Double, ByVal _fb As Double, ByVal _fc As Double, ByVal _fx As Double, ByVal _fy As Double, ByVal _tau As Double,
                   ByVal _Alpha As Double, ByVal _Lambda As Double, ByVal _Sk As Double, ByVal _Case1 As Double, ByVal _Case2 As Double,
                   ByVal _Case3 As Double, ByVal _LoadIndex As Integer)
            Me.ElBot = _ElBot : Me.Shear = _Shear : Me.Moment = _Moment : Me.Vertical = _Vertical
            Me.fn = _fa : Me.fb = _fb : Me.fo = _fc : Me.fx = _fx : Me.fy = _fy : Me.tau = _tau
            Me.Alpha = _Alpha : Me.Lambda = _Lambda : Me.Sk = _Sk : Me.Case1 = _Case1 : Me.Case2 = _Case2 : Me.Case3 = _Case3
            Me.LoadIndex = _LoadIndex
        End Sub


        ''' <summary>
        ''' Returns the largest of the three case ratios. When Controlling_Case is passed as a
        ''' non-Nothing string, it also returns the description of the case that produced that
        ''' ratio.
        ''' </summary>
        Function WorstRatio(Optional ByRef Controlling_Case As String = Nothing) As Double

            Try
                WorstRatio = MecaFunctions.Maxvalue(Case1, Case2, Case3)
                ' Select Case takes the first branch that matches, so ties go to Case1, then
                ' Case2, then Case3. For example, Case1 = 0.8, Case2 = 0.95 and Case3 = 0.95
                ' returns 0.95 labelled "Stability".
                Select Case WorstRatio
                    ' The label is written only when the caller supplied a string. With the
                    ' default Nothing, only the ratio is computed.
                    Case Case1 : If Not Controlling_Case Is Nothing Then Controlling_Case = Desc_Case1()
                    Case Case2 : If Not Controlling_Case Is Nothing Then Controlling_Case = Desc_Case2()
                    Case Case3 : If Not Controlling_Case Is Nothing Then Controlling_Case = Desc_Case3()
                End Select

                Return WorstRatio
            Catch ex As Exception
                Throw ex
            End Try

        End Function


        ''' <summary>
        ''' Passes "" rather than Nothing, so WorstRatio fills in the description. The ratio itself
        ''' is discarded.
        ''' </summary>
        Public Function Controlling_Case() As String
            Dim Temp As String = ""
            Dim Tempdbl As Double = WorstRatio(Temp)
            Return Temp
        End Function


        ''' <summary>
        ''' Passes Nothing, so no label is produced and only the ratio is tested.
        ''' </summary>
        Function Result() As String
            Dim Tempdbl As Double, TempStr As String = Nothing
            Tempdbl = WorstRatio(TempStr)
            ' A ratio of exactly 1.0 still passes. For example, 1.0 gives "PASS" and 1.01 gives
            ' "FAIL".
            If Tempdbl > 1.0 Then
                Return "FAIL"
            Else
                Return "PASS"
            End If
        End Function


        ''' <summary>
        ''' These strings are the labels WorstRatio returns through Controlling_Case, one for each
        ''' case ratio.
        ''' </summary>
        Public Function Desc_Case1() As String
            Return "Carry Capacity"

        End Function

        Public Function Desc_Case2() As String
            Return "Stability"
        End Function

        Public Function Desc_Case3() As String
            Return "Biaxial Stress"
        End Function

        ''' <summary>
        ''' Copies every field that SetAll assigns, so the copy has the same Result and WorstRatio
        ''' as the original.
        ''' </summary>
        Public Function Clone() As Code_CICIND10.clsActual_CICIND10
            Dim c As New Code_CICIND10.clsActual_CICIND10

            c.ElBot = Me.ElBot
            c.Shear = Me.Shear
            c.Moment = Me.Moment
            c.Vertical = Me.Vertical
            c.fn = Me.fn
            c.fb = Me.fb
            c.fo = Me.fo
            c.fx = Me.fx
            c.fy = Me.fy
            c.tau = Me.tau
            c.Alpha = Me.Alpha
            c.Lambda = Me.Lambda
            c.Sk = Me.Sk
            c.Case1 = Me.Case1
            c.Case2 = Me.Case2
            c.Case3 = Me.Case3
            c.LoadIndex = LoadIndex
            Return c
        End Function

    End Class

    ''' <summary>
    ''' Ordered list of actual-stress results built on CollectionBase, typically one per elevation
    ''' or load index.
    ''' </summary>
    Public Class clsActual_CICIND10_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Returns Nothing for an index at or past Count, including any index on an empty list. A
        ''' negative index passes the check and reaches List.Item, which throws.
        ''' </summary>
        Default ReadOnly Property Item(ByVal Index As Integer) As Code_CICIND10.clsActual_CICIND10
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return DirectCast(List.Item(Index), Code_CICIND10.clsActual_CICIND10)
                Else
                    Return Nothing
                End If

            End Get
        End Property


        ''' <summary>
        ''' Builds the item through SetAll with the same positional order, so fa and fc end up in fn
        ''' and fo.
        ''' </summary>
        Overloads Sub Add(ByVal ElBot As Double, ByVal Shear As Double, ByVal Moment As Double, ByVal Vertical As Double,
                        ByVal fa As Double, ByVal fb As Double, ByVal fc As Double, ByVal fx As Double, ByVal fy As Double, ByVal tau As Double,
                        ByVal Alpha As Double, ByVal Lambda As Double, ByVal Sk As Double, ByVal Case1 As Double, ByVal Case2 As Double,
                        ByVal Case3 As Double, ByVal LoadIndex As Integer)

            Dim newAct As New Code_CICIND10.clsActual_CICIND10
            With newAct
                .SetAll(ElBot, Shear, Moment, Vertical, fa, fb, fc, fx, fy, tau, Alpha, Lambda, Sk, Case1, Case2, Case3, LoadIndex)
            End With
            List.Add(newAct)

        End Sub

        Overloads Sub Add(ByVal ActualStress As Code_CICIND10.clsActual_CICIND10)
            List.Add(ActualStress)
        End Sub

        ''' <summary>
        ''' Stops at the first member reporting "FAIL". An empty collection returns "PASS".
        ''' </summary>
        Function Result() As String
            Dim Temp As String

            Try
                For Each Member In List
                    Temp = DirectCast(Member, Code_CICIND10.clsActual_CICIND10).Result
                    If Temp = "FAIL" Then
                        Return "FAIL"
                    End If
                Next
                Return "PASS"
            Catch ex As Exception
                Throw ex
            End Try

        End Function


        ''' <summary>
        ''' Clears first, then adds NumEntries default-constructed results. Zero or a negative count
        ''' leaves the list empty.
        ''' </summary>
        Sub CreateBlanks(ByVal NumEntries As Integer)
            List.Clear()
            Try
                For i As Integer = 0 To NumEntries - 1
                    Dim tempAct As New Code_CICIND10.clsActual_CICIND10
                    List.Add(tempAct)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Replaces an existing slot and does not grow the list, so Index must already be in range,
        ''' for example after CreateBlanks.
        ''' </summary>
        Sub SetItem(ActStress As Code_CICIND10.clsActual_CICIND10, ByVal Index As Integer)
            List(Index) = ActStress
        End Sub

        ''' <summary>
        ''' Collects each member's fn (the value SetAll received as fa) in list order, as boxed
        ''' Doubles.
        ''' </summary>
        Function List_fa() As ArrayList
            Dim Temp As Code_CICIND10.clsActual_CICIND10
            Dim TempList As New ArrayList

            Try
                For i As Integer = 0 To List.Count - 1
                    Temp = DirectCast(List(i), Code_CICIND10.clsActual_CICIND10)
                    TempList.Add(Temp.fn)
                Next
                Return TempList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as List_fa, but collects fb.
        ''' </summary>
        Function List_fb() As ArrayList
            Dim Temp As Code_CICIND10.clsActual_CICIND10
            Dim TempList As New ArrayList

            Try
                For i As Integer = 0 To List.Count - 1
                    Temp = DirectCast(List(i), Code_CICIND10.clsActual_CICIND10)
                    TempList.Add(Temp.fb)
                Next
                Return TempList
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class


End Module
