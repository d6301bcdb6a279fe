' Holds a seismic response spectrum as a list of period and acceleration points, and uses it to
' turn a riser model's dynamic modes into static seismic loads. The collection reads and writes
' its points and three settings through LineIO. It shows the settings as grid rows through
' UserInput_Setup and reads them back with UserInput_GetFromForm. RespSpect walks the FEA's modes
' and elements and looks up each mode's period with FindResponse. It combines the modal forces by
' square root of the sum of squares, fills SeismicLoads and SeismicLoadsVertical, and returns
' report tables. FindResponse only brackets a period between adjacent points in list order, so the
' points should be sorted ascending with SortByPeriod before RespSpect runs.
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Riser_Elements
Imports System.Collections
Imports Bluebit.MatrixLibrary

Public Module Module_EQ_Response

    ''' <summary>
    ''' One spectrum point: a period paired with the spectral acceleration, which the report tables
    ''' show in g.
    ''' </summary>
    Public Class clsEQ_Response
        Private _Period As Double
        Private _Acceleration As Double

        Public Property Period() As Double
            Get
                Return _Period
            End Get
            Set(ByVal value As Double)
                _Period = value
            End Set
        End Property
        Public Property Acceleration() As Double
            Get
                Return _Acceleration
            End Get
            Set(ByVal value As Double)
                _Acceleration = value
            End Set
        End Property
        ''' <summary>
        ''' The parameters shadow the backing fields by name, so the assignments go through the
        ''' public properties by way of Me.
        ''' </summary>
        Public Sub SetAll(ByVal _Period As Double, _
                          ByVal _Acceleration As Double)
            Me.Period = _Period
            Me.Acceleration = _Acceleration
        End Sub
    End Class

    ''' <summary>
    ''' The list of spectrum points, plus the vertical acceleration and mass factor settings, the
    ''' grid rows that edit them, and the lateral and vertical seismic load sets that RespSpect
    ''' produces.
    ''' </summary>
    Public Class clsEQ_Response_Collection
        Inherits CollectionBase
        Public Const SortOrderASC As String = "ASC"
        Public Const SortOrderDESC As String = "DESC"
        Private _CodeName As String
        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property
        ''' <summary>
        ''' Items come back from the untyped CollectionBase list and are converted to clsEQ_Response
        ''' on return; an index out of range throws from the list.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsEQ_Response
            Get
                Return List(Index)
            End Get
        End Property

        Private _CodeDesc As String
        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property

        ''' <summary>
        ''' Replaced by UserInput_Setup each time it runs, so outside references to the old
        ''' collection stop tracking it.
        ''' </summary>
        Private _UserInput As New clsUserInputCollection
        Public Property UserInput() As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        ''' <summary>
        ''' Filled by RespSpect with one uniform lateral load per riser member and cleared at the
        ''' start of each RespSpect call.
        ''' </summary>
        Private _SeismicLoads As New clsMembJointLoad_Collection
        Public Property SeismicLoads() As clsMembJointLoad_Collection
            Get
                Return _SeismicLoads
            End Get
            Set(ByVal value As clsMembJointLoad_Collection)
                _SeismicLoads = value
            End Set
        End Property

        ''' <summary>
        ''' Vertical acceleration in g. RespSpect multiplies it by each point's mass to get that
        ''' point's vertical load, so 0 gives zero vertical loads.
        ''' </summary>
        Private _VerticalAccel As Double
        Public Property VerticalAccel() As Double
            Get
                Return _VerticalAccel
            End Get
            Set(ByVal value As Double)
                _VerticalAccel = value
            End Set
        End Property

        ''' <summary>
        ''' Filled by RespSpect with one vertical point load per mass point, including the extra
        ''' point past the last member.
        ''' </summary>
        Private _SeismicLoadsVertical As New clsMembJointLoad_Collection
        Public Property SeismicLoadsVertical() As clsMembJointLoad_Collection
            Get
                Return _SeismicLoadsVertical
            End Get
            Set(ByVal value As clsMembJointLoad_Collection)
                _SeismicLoadsVertical = value
            End Set
        End Property

        ''' <summary>
        ''' Fraction from 0 to 1 of live loads to count as seismic mass, as the help text in
        ''' UserInput_Setup describes; it is stored, written to file and copied by Clone.
        ''' </summary>
        Private _Fac_Live As Double
        Public Property Fac_Live() As Double
            Get
                Return _Fac_Live
            End Get
            Set(ByVal value As Double)
                _Fac_Live = value
            End Set
        End Property

        ''' <summary>
        ''' Fraction from 0 to 1 of operating loads to count as seismic mass, handled the same way
        ''' as Fac_Live.
        ''' </summary>
        Private _Fac_Oper As Double
        Public Property Fac_Oper() As Double
            Get
                Return _Fac_Oper
            End Get
            Set(ByVal value As Double)
                _Fac_Oper = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new point and appends it at the end; nothing is re-sorted, so call SortByPeriod
        ''' before any lookups.
        ''' </summary>
        Public Sub Add(ByVal _Period As Double, _
                  ByVal _Acceleration As Double)
            Dim Inst As New clsEQ_Response
            With Inst
                .SetAll(_Period, _Acceleration)
            End With
            List.Add(Inst)
        End Sub
        Public Sub Add(ByVal Inst As clsEQ_Response)
            List.Add(Inst)
        End Sub
        ''' <summary>
        ''' An index outside 0 to Count - 1 shows a message box and leaves the list unchanged
        ''' instead of raising an error.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is an item at the supplied index.
            If index > Count - 1 Or index < 0 Then
                MsgBox("Index Not Valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub
        ''' <summary>
        ''' Builds the grid rows before CodeName and CodeDesc are assigned, so the title row and the
        ''' button value come from those unassigned names; calling UserInput_Setup again after
        ''' setting them refreshes the rows.
        ''' </summary>
        Public Sub New()
            UserInput = New clsUserInputCollection
            UserInput_Setup(Units:="ENGLISH")
            Me.SeismicLoads.Clear()
            Me.VerticalAccel = 0
        End Sub
        ''' <summary>
        ''' Sorts in place, ascending by period, using the helper below, which FindResponse's
        ''' adjacent pair search relies on; points with equal periods keep no guaranteed order.
        ''' </summary>
        Public Sub SortByPeriod()
            Dim Myinst As IComparer = New PeriodSortHelper
            InnerList.Sort(Myinst)
        End Sub
        ''' <summary>
        ''' Places the point at the given index without checking that the period order still holds.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal Inst As clsEQ_Response)
            List.Insert(index, Inst)
        End Sub
        ''' <summary>
        ''' One routine serves both directions. On "READ" the collection is emptied and refilled in
        ''' file order; on "WRITE" the current items are emitted. The same sequence of LineIO calls
        ''' runs in both cases, so any key added here is written and read at the same position.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, _
                          ByVal ReadOrWrite As String, _
                          Optional ByVal Extract As Boolean = False, _
                          Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

            Try
                '**********************************************
                'Deal with Clear for Reading
                '**********************************************
                If ReadOrWrite = "READ" Then
                    ' Clearing before the loop stops a re-read from appending to the points
                    ' already in memory.
                    Me.Clear()
                End If

                '**********************************************
                'EQ_RESPONSE
                '**********************************************
                Dim Str As String
                Dim Num As Integer
                Dim Index As Integer
                Str = "EQ_RESPONSE_NUM"
                Num = Me.List.Count
                ' On WRITE, Num carries the current item count to the file under EQ_RESPONSE_NUM;
                ' the loop below runs Num times in both directions.
                LineIO(objSR, objSW, ReadOrWrite, Str, Num)
                ' The trailing numbers are passed to LineIO with each key: 0 for the vertical
                ' acceleration and 0.6 for both mass factors.
                LineIO(objSR, objSW, ReadOrWrite, Str & ".VERTICALACCEL", VerticalAccel, 0)
                LineIO(objSR, objSW, ReadOrWrite, Str & ".FAC_LIVE", Fac_Live, 0.6)
                LineIO(objSR, objSW, ReadOrWrite, Str & ".FAC_OPER", Fac_Oper, 0.6)

                Index = -1 'Incremented before use, so that the first item is written as "EQ_RESPONSE.0"
                If ReadOrWrite = "WRITE" And Extract = True Then
                    Num = Me.List.Count
                End If
                ' Each pass handles one point, and the keys carry a zero-based index; the first
                ' point uses "CODES.EQ_RESPONSE.0_PERIOD" and "CODES.EQ_RESPONSE.0_ACCELERATION".
                For i As Integer = 0 To Num - 1 'Have to manually loop through multi-dimensions to assign data
                    Dim EQ_Res_Inst As New clsEQ_Response
                    If ReadOrWrite = "WRITE" Then
                        ' On WRITE the fresh instance is replaced by the stored item, so LineIO
                        ' takes its values from that item. On READ the fresh instance receives the
                        ' values from the file and is appended below.
                        EQ_Res_Inst = Me.List.Item(i)
                    End If

                    With EQ_Res_Inst
                        Index = Index + 1
                        Str = "CODES.EQ_RESPONSE." & StrInt(Index) & "_"
                        LineIO(objSR, objSW, ReadOrWrite, Str & "PERIOD", .Period, 0)
                        LineIO(objSR, objSW, ReadOrWrite, Str & "ACCELERATION", .Acceleration, 0)
                    End With

                    If ReadOrWrite = "READ" Then
                        Me.Add(EQ_Res_Inst)
                    End If
                Next

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns a new collection holding the same point objects, not copies, so editing a
        ''' point's period or acceleration shows in both collections. The three settings are copied
        ''' inside the loop, so cloning an empty collection leaves them at 0. Names, grid rows and
        ''' load sets are not carried over.
        ''' </summary>
        Public Function Clone() As clsEQ_Response_Collection
            Dim New_EQ_Res_Coll As New clsEQ_Response_Collection

            For Each EQ_Res_Inst As clsEQ_Response In List
                Dim New_EQ_Res_Inst As clsEQ_Response
                New_EQ_Res_Inst = EQ_Res_Inst
                New_EQ_Res_Coll.Add(New_EQ_Res_Inst)
                New_EQ_Res_Coll.VerticalAccel = Val(Me.VerticalAccel)
                New_EQ_Res_Coll.Fac_Live = Val(Me.Fac_Live)
                New_EQ_Res_Coll.Fac_Oper = Val(Me.Fac_Oper)
            Next

            Clone = New_EQ_Res_Coll
        End Function

        ''' <summary>
        ''' Builds a fresh collection of grid rows: a title, a launch button whose allowed value is
        ''' CodeName followed by "EQRes", and three DOUBLE rows keyed "Vertical", "Fac_Live" and
        ''' "Fac_Oper" that hold the current property values. The result replaces UserInput and is
        ''' also returned, so call this again after changing the properties or names to refresh what
        ''' the grid shows.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            Dim UserInput As New clsUserInputCollection
            Try
                With UserInput
                    .Add(Var_Name:="", Name:=Me.CodeDesc, Value:="", Units:="ENGLISH", Unittype:=Unit_None3, InputType:="TITLE", Helpstring:=Me.CodeDesc)

                    .Add(Var_Name:="EQ Response", Name:="Launch EQ Response", Value:="", Units:=Units, Unittype:=Unit_None3, InputType:="BUTTON", Helpstring:="Checking the button", Datatype:="", Allowedvalues:=Me.CodeName & "EQRes")

                    .Add(Var_Name:="Vertical", Name:="Vertical Acceleration applied to Stack", Value:=Me.VerticalAccel, Units:="ENGLISH", Unittype:=Unit_Accel_g, InputType:="DOUBLE", _
                                  Helpstring:="Enter the vertical acceleration to be considered.  Enter it in terms of g's, entering 0.5 would represent 0.5g's in the vertical direction (Positive or Negative).  If no vertical acceleration is to be considred then enter 0")

                    Dim MultiStr As String = MultiLine("Enter a factor to apply to loads specified for the consideration as seismic masses.", _
                                                       "Enter 0 to have the load not considered as a seismic mass", _
                                                       "Enter 1 to have 100% of the load to be considered as a seismic mass", _
                                                       "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass")
                    .Add(Var_Name:="Fac_Live", Name:="Factor to apply to Live loads to be treated as Mass", Value:=Me.Fac_Live, Units:="ENGLISH", Unittype:=Unit_None3, InputType:="DOUBLE", _
                              Helpstring:=MultiStr)
                    .Add(Var_Name:="Fac_Oper", Name:="Factor to apply to operating loads to be treated as Masses", Value:=Me.Fac_Oper, Units:="ENGLISH", Unittype:=Unit_None3, InputType:="DOUBLE", _
                              Helpstring:=MultiStr)
                End With

                Me.UserInput = UserInput
                UserInput_Setup = UserInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads the three DOUBLE rows back by the same Var_Name keys that UserInput_Setup uses, so
        ''' a key renamed in one place must be renamed in the other.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As System.Windows.Forms.DataGridView, ByVal Units As String)
            Try
                Me.VerticalAccel = Me.UserInput.GetValFromDGV(Var_Name:="Vertical", Units:=Units, dgv:=dgv)
                Me.Fac_Live = Me.UserInput.GetValFromDGV(Var_Name:="Fac_Live", Units:=Units, dgv:=dgv)
                Me.Fac_Oper = Me.UserInput.GetValFromDGV(Var_Name:="Fac_Oper", Units:=Units, dgv:=dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Lists the spectrum points in their current list order as a two-column table of period
        ''' and acceleration.
        ''' </summary>
        Public Function Generate_Output() As clsOutput_Collection
            Dim Output As New clsOutput_Collection

            Try
                Dim Period_ArrayList As New ArrayList
                Dim Acceleration_ArrayList As New ArrayList
                For i As Integer = 0 To Me.List.Count - 1
                    Dim EQ_Res_Inst As clsEQ_Response = Me.List.Item(i)
                    Period_ArrayList.Add(EQ_Res_Inst.Period)
                    Acceleration_ArrayList.Add(EQ_Res_Inst.Acceleration)
                Next

                Dim EQ_Res_Table As New clsTableData
                With EQ_Res_Table
                    .Cols.AddCol(Title1:="Period", Title2:="(s)", UnitType:=Unit_Sci3, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Period_ArrayList, DataUnits:="ENGLISH", DesiredUnits:="ENGLISH")
                    .Cols.AddCol(Title1:="Acceleration", Title2:="", UnitType:=Unit_Accel_g, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Acceleration_ArrayList, DataUnits:="ENGLISH", DesiredUnits:="ENGLISH")
                    .SetAll("", "", "", 29, 85, Font_Normal, Font_Normal, True, False, False, True, True, HorizontalAlignment.Left, False)
                End With
                Output.AddTable(EQ_Res_Table)
                Return Output
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Clears both load sets, then returns Nothing when the model has no elements or no modes,
        ''' so callers must handle a Nothing result. Mass points run from index 0 to nopts: one per
        ''' element plus one extra at the end. Each mode's NormalizedModeShapeList therefore needs
        ''' at least nopts + 1 entries.
        ''' </summary>
        Public Function RespSpect(ByVal FEA As clsRisFEA, _
                                  ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            ' Clearing happens before the early return, so an empty run leaves no loads from a
            ' previous call.
            Me.SeismicLoads.Clear()     'Reset - Must clear all results
            Me.SeismicLoadsVertical.Clear()
            Try
                If FEA.RisElems.Count = 0 Or FEA.DynModes.Count = 0 Then
                    Return Nothing
                End If

                'Part 1 of Calculation
                'Response Spectrum Analysis - Calculate mode and period
                Dim TempMat_StatForce_em_each_ModePlusSelfWt As New Matrix(FEA.RisElems.Count + 1, FEA.DynModes.Count)
                Dim nopts As Integer = FEA.RisElems.Count
                Dim nmodes As Integer = FEA.DynModes.Count
                Dim x As Double
                Dim y As Double
                Dim z As Double
                Dim Param_Quotient_List As New ArrayList
                Dim Param_Numerator_List As New ArrayList
                Dim Param_Denominator_List As New ArrayList
                Dim Modal_Ht_Numerator_List As New ArrayList
                Dim Modal_Mass_List_lb As New ArrayList
                Dim Equiv_Ht_List As New ArrayList
                Dim Effect_Mass As New ArrayList
                Dim Elev As New ArrayList
                ' Single precision. It is reset for each mode, but every mode sums the same cached
                ' masses, so after the loop it holds the total of all point masses.
                Dim TotalMass As Single = 0

                'Part 1) Response Spectrum Analysis - Calculate mode and period
                For k As Integer = 0 To FEA.DynModes.Count - 1
                    Dim DynMode As clsDynMode = FEA.DynModes.Item(k)
                    TotalMass = 0
                    x = 0 'x is the temp location to store Sum(Mi*phi)
                    y = 0 'y is the temp location to store Sum(Mi*(phi)^2)
                    z = 0 'z is the temp location to store Sum(Mi*h*phi)
                    ' The upper bound includes Count itself. The final pass (l = nopts) is the
                    ' extra point past the last element, with elevation 0 and the mass of joint
                    ' nopts + 1.
                    For l As Integer = 0 To FEA.RisElems.Count
                        Dim Elev_2 As Double
                        Dim RisElem As clsRisElem
                        Dim FeaMemb As clsMemb
                        If l <= FEA.RisElems.Count - 1 Then
                            RisElem = FEA.RisElems.Item(l)
                            FeaMemb = FEA.Members.Item(l)
                            Elev_2 = RisElem.Elev
                        Else
                            Elev_2 = 0
                        End If

                        Dim Phi_1 As Double = DynMode.NormalizedModeShapeList.Item(l) 'Normalized mode shape at the joint
                        Dim Mass_lb As Double 'Mass for the collected mass for the joint
                        ' Elevations and effective joint masses are gathered only on the first
                        ' mode and cached in Elev and Effect_Mass, which later modes and the
                        ' report tables index by point.
                        If k = 0 Then
                            Elev.Add(Elev_2)
                            If l <= FEA.RisElems.Count - 1 Then
                                ' Point l maps to joint l + 1, so joint numbers here are one-based
                                ' while point indexes are zero-based.
                                Mass_lb = FEA.Masses.EffJointMass_lb(joint:=l + 1, MembList:=FEA.Members, JointList:=FEA.Joints)
                            Else
                                Mass_lb = FEA.Masses.EffJointMass_lb(joint:=nopts + 1, MembList:=FEA.Members, JointList:=FEA.Joints)
                            End If
                            Effect_Mass.Add(Mass_lb)
                        Else
                            Mass_lb = Effect_Mass.Item(l)
                        End If
                        x = x + Mass_lb * Phi_1
                        y = y + Mass_lb * Phi_1 ^ 2    'Sum(Mi*(phi)^2
                        ' Elevation is scaled by 12 here and divided by 12 again when Mode_Ht_List
                        ' is built, so Equiv_Ht_List stays in the scaled units.
                        z = z + Mass_lb * Phi_1 * Elev_2 * 12  'Sum(Mi*Hi*PhiI)
                        TotalMass = TotalMass + Mass_lb
                    Next

                    Param_Numerator_List.Add(x)
                    Param_Denominator_List.Add(y)
                    Modal_Ht_Numerator_List.Add(z)
                    ' A mode with y = 0 gives a non-finite participation factor, and x = 0 gives a
                    ' non-finite equivalent height; these values pass into the tables as they are.
                    Dim Param_Quotient As Double = x / y
                    Param_Quotient_List.Add(Param_Quotient)
                    Dim Modal_Mass As Double = Param_Quotient * x
                    Modal_Mass_List_lb.Add(Modal_Mass)
                    Dim HtVal As Double = z / x
                    Equiv_Ht_List.Add(HtVal)
                Next

                '************************************************************************
                'Part 2) Response Spectrum Analysis - Total Equivalent Static Force at Each height
                '**************************************************************************
                Dim Static_Shear_Force_List As New ArrayList
                Dim Resp_Spec_Force_List As New ArrayList
                Dim Prev_Period As Double = 0
                Dim Mode_Resp_List_g As New ArrayList 'Response g's for each mode 
                Dim Mode_Resp_List_in_per_s2 As New ArrayList 'Response in in/s^2 for each mode 
                Dim CircFreq_List As New ArrayList
                Dim SumSq_Phi_Accel As Single
                ' For each mode, Part 2 takes the spectral acceleration at period 1/frequency,
                ' scales it to in/s² by 386.4 and back to g. Each point's modal force is
                ' participation factor × φ × acceleration in g × mass. Example: factor 1.333, φ =
                ' 1, 0.3 g and mass 100 give 40.
                For k As Integer = 0 To FEA.DynModes.Count - 1
                    Dim DynMode As clsDynMode = FEA.DynModes.Item(k)
                    If k = 0 Then
                        For l As Integer = 0 To nopts
                            Static_Shear_Force_List.Add(0)
                        Next
                    End If

                    ' FindResponse returns 0 when the period falls outside the tabulated range, so
                    ' such a mode adds no force.
                    Dim Accel_g As Double = FindResponse(Period:=1 / DynMode.Frequency)
                    Dim Vert_Accel_in_DIV_s2 As Double = Accel_g * 386.4   'In in/s^2
                    Dim CircFreq As Double = 2 * Math.PI * DynMode.Frequency           'In rad/s
                    Mode_Resp_List_g.Add(FindResponse(Period:=1 / DynMode.Frequency))
                    Mode_Resp_List_in_per_s2.Add(Vert_Accel_in_DIV_s2)
                    CircFreq_List.Add(CircFreq)
                    SumSq_Phi_Accel = 0 'Sum((Phi*Seismic_Coef_g)^2
                    For l As Integer = 0 To nopts
                        Dim Vert_Accel_g_DIV_s2 As Double = Vert_Accel_in_DIV_s2 / 386.4
                        Dim phi As Double = DynMode.NormalizedModeShapeList.Item(l)  'Normalized mode shape
                        Dim Param_Quotient As Double = Param_Quotient_List.Item(k)
                        Dim Static_Force As Double = Param_Quotient / ((CircFreq) ^ 2) * phi * Vert_Accel_in_DIV_s2
                        Resp_Spec_Force_List.Add(Static_Force)
                        Static_Shear_Force_List.Item(l) = Static_Shear_Force_List.Item(l) + Static_Force ^ 2
                        Dim Mass_lb As Double = Effect_Mass.Item(l)   'Mass for the collected mass
                        ' Mass in lb times acceleration in g gives a force in lb at this point for
                        ' mode k.
                        TempMat_StatForce_em_each_ModePlusSelfWt(l, k) = Param_Quotient * phi * Vert_Accel_g_DIV_s2 * Mass_lb
                    Next
                Next

                ' VB array bounds are inclusive, so these arrays hold one more row and column than
                ' are used. All entries start at zero, which the running sums below rely on.
                Dim TempMatEmEachMode(nopts + 1, nmodes) As Double
                Dim tmpArray(nopts + 1) As Double
                ' For each mode, TempMatEmEachMode(Pt, S) sums the forces of points 0 to Pt, which
                ' is the cumulative shear at Pt, and tmpArray(Pt) adds its square over all modes.
                ' Example: two modes with cumulative shears 30 and 40 at one point give 900 + 1600
                ' = 2500, whose root below is 50.
                For S As Integer = 0 To nmodes - 1
                    For Pt As Integer = 0 To nopts
                        ' The inner loop restarts the sum from point 0 for every Pt, so the work
                        ' per mode grows with the square of the number of points.
                        For l As Integer = 0 To Pt
                            TempMatEmEachMode(Pt, S) = TempMatEmEachMode(Pt, S) + TempMat_StatForce_em_each_ModePlusSelfWt(l, S)
                        Next
                        tmpArray(Pt) = tmpArray(Pt) + (TempMatEmEachMode(Pt, S)) ^ 2
                    Next
                Next

                'Get SRSS of shear forces
                Dim Static_Shear_Force_edu_SRSS_List As New ArrayList
                Dim SS_DXn_Vert_List As New ArrayList
                For Pt As Integer = 0 To nopts
                    ' The root turns the summed squares into the SRSS cumulative shear. SS_DX is
                    ' the step between consecutive points; for example, cumulative values of 40
                    ' then 55 give 15 at the second point.
                    tmpArray(Pt) = tmpArray(Pt) ^ 0.5
                    Dim SS_DX As Single
                    If Pt = 0 Then
                        SS_DX = tmpArray(Pt)
                    Else
                        SS_DX = tmpArray(Pt) - tmpArray(Pt - 1)
                    End If

                    ' Every point with a member below it (Pt < nopts) gets a uniform lateral load
                    ' equal to its shear step spread over that member's length, in lb per inch.
                    If Pt < nopts Then
                        Dim FeaMemb As clsMemb = FEA.Members.Item(Pt)
                        Static_Shear_Force_edu_SRSS_List.Add(SS_DX)
                        Dim DE_DXn As Double = SS_DX / FeaMemb.Length
                        SeismicLoads.AddMembUni_lb_per_in(Name:="Seismic Load Memb # " & FeaMemb.Num.ToString, MemNum:=FeaMemb.Num, lb_per_in:=DE_DXn, Comments:="Seismic")

                        Dim MVertLoad As Double 'Get the vertical load applied to each joint and store in the vertical loads
                        ' The vertical load is VerticalAccel in g times the point's mass in lb;
                        ' for example, 0.5 × 200 gives 100 lb.
                        MVertLoad = Me.VerticalAccel * Effect_Mass.Item(Pt)
                        Dim DE_DXn_Vert As Double = MVertLoad / (FeaMemb.Length / 12)

                        SS_DXn_Vert_List.Add(MVertLoad)
                        Dim JointA As Integer = FeaMemb.JointStart
                        ' The load is named after the member's start joint and applied with
                        ' JointNum set to the point index Pt.
                        SeismicLoadsVertical.AddJointLd(Name:="Seismic Vertical Load Memb # " & JointA.ToString, JointNum:=Pt, PointLoad_lb:=MVertLoad, Comments:="Seismic Vertical")
                    Else
                        ' The final point has no member of its own, so its shear entry is 0. It
                        ' only receives a vertical point load, named after the previous member's
                        ' end joint.
                        Static_Shear_Force_edu_SRSS_List.Add(0)
                        Dim PrevMemb As clsMemb = FEA.Members.Item(Pt - 1)
                        Dim MVertLoad As Double 'Get the vertical load applied to each joint and store in the vertical loads
                        MVertLoad = Me.VerticalAccel * Effect_Mass.Item(Pt)
                        SS_DXn_Vert_List.Add(MVertLoad)
                        Dim JointA As Integer = PrevMemb.JointEnd
                        SeismicLoadsVertical.AddJointLd(Name:="Seismic Vertical Load Memb # " & JointA.ToString, JointNum:=Pt, PointLoad_lb:=MVertLoad, Comments:="Seismic Vertical")
                    End If
                Next

                'Sum(SS_DX^2)^0.5
                For Pt As Integer = 0 To nopts
                    Static_Shear_Force_List.Item(Pt) = (Static_Shear_Force_List.Item(Pt)) ^ 0.5
                Next

                Dim Mode_Num As New ArrayList
                Dim Mode_List As New ArrayList
                Dim Cumu_Sum_List As New ArrayList
                Dim Period_List As New ArrayList
                Dim Mode_Ht_List As New ArrayList
                Dim Mass_Participation_List_pct As New ArrayList
                ' Builds the per-mode table columns. Mass participation is modal mass over total
                ' mass, so the footnote's total shows how much of the mass the included modes
                ' capture.
                For i As Integer = 0 To FEA.DynModes.Count - 1
                    Dim DynMode As clsDynMode = FEA.DynModes.Item(i)
                    Mode_Num.Add(i + 1)
                    Mode_List.Add(DynMode.Frequency)
                    Mode_Ht_List.Add(Equiv_Ht_List.Item(i) / 12)
                    Mass_Participation_List_pct.Add(Modal_Mass_List_lb.Item(i) / TotalMass)
                    Period_List.Add(DynMode.Period)
                Next

                ' Example: modal masses of 266.7 and 30 over a total of 300 give 0.889 and 0.1,
                ' printed in the note as 98.9%.
                Dim MassParticip_Total As Single = Arraylist_Summation(Mass_Participation_List_pct)

                Dim RSATable As New clsTableData
                With RSATable
                    .Cols.AddCol(Title1:="Mode", Title2:="Num", UnitType:=Unit_Integer, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Mode_Num, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Freq", Title2:="", UnitType:=Unit_Hz, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Mode_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Circ", Title2:="Freq", UnitType:=Unit_RadPerSec, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=CircFreq_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Period", Title2:="", UnitType:=Unit_Period, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Period_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Participation", Title2:="Factor", UnitType:=Unit_None3, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Param_Quotient_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Acceleration", Title2:="", UnitType:=Unit_Accel_g, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Mode_Resp_List_g, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Modal", Title2:="Mass", UnitType:=Unit_Wt, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Modal_Mass_List_lb, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Modal", Title2:="Ht", UnitType:=Unit_Len_Big, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Mode_Ht_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Mass", Title2:="Participation", UnitType:=Unit_None3, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Mass_Participation_List_pct, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .SetAll("Response Spectrum Analysis", "Response Spectrum Analysis", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Center, False)
                    .AddNote("Total Mass Participation for All Modes Considered is " & FmtStr(MassParticip_Total * 100, 3, 1) & "%" & vbNewLine)
                End With
                Output.AddTable(RSATable)
                Output.AddBlank()

                'Mode Shape Table
                Dim ModeShapeTable As New clsTableData
                With ModeShapeTable
                    .Cols.AddCol(Title1:="Elev", Title2:="", UnitType:=Unit_Elev2, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Elev, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Mass", Title2:="", UnitType:=Unit_Wt, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Effect_Mass, DataUnits:="ENGLISH", DesiredUnits:=Units)

                    For Dyn As Integer = 0 To nmodes - 1
                        Dim DynMode As clsDynMode = FEA.DynModes.Item(Dyn)
                        ' Each mode's shape list is passed straight to the table, so the column
                        ' shows every entry stored for that mode.
                        .Cols.AddCol(Title1:="Mode", Title2:=Str(Dyn + 1), UnitType:=Unit_None3, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=DynMode.NormalizedModeShapeList, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    Next

                    .SetAll("    Mode Shapes", "Response Spectrum - Normalized Mode Shapes", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                End With
                Output.AddTable(ModeShapeTable)
                Output.AddBlank()

                ' A total is appended to Effect_Mass here. Mass_List below is the same ArrayList
                ' object, so the RemoveAt on Mass_List removes that total from Effect_Mass as
                ' well.
                Effect_Mass.Add(Arraylist_Summation(Effect_Mass))

                'Static and Vertial Input and Output Tables
                Dim Elev_List As ArrayList = Elev
                Dim Mass_List As ArrayList = Effect_Mass
                Mass_List.RemoveAt(Effect_Mass.Count - 1)  'Remove the total - the next datatable will add a total anyway
                Dim StaticShearsTable As New clsTableData
                With StaticShearsTable
                    .Cols.AddCol(Title1:="Elev", Title2:="", UnitType:=Unit_Elev2, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Elev_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Mass", Title2:="", UnitType:=Unit_Wt, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Effect_Mass, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    For i1 As Integer = 0 To nmodes - 1
                        Dim Array_Mode_Values As New ArrayList
                        ' Each mode column takes rows 0 to nopts - 1 of that mode's cumulative
                        ' shears.
                        For j As Integer = 0 To nopts - 1
                            Array_Mode_Values.Add(TempMatEmEachMode(j, i1))
                        Next
                        .Cols.AddCol(Title1:="Mode", Title2:="# " & Str(i1 + 1), UnitType:=Unit_Wt, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Array_Mode_Values, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    Next

                    .Cols.AddCol(Title1:="SRSS", Title2:="Shear", UnitType:=Unit_Force, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Static_Shear_Force_edu_SRSS_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    ' CumuVal holds all nopts + 1 SRSS cumulative shears from tmpArray.
                    Dim CumuVal As ArrayList = ArrayToArrayList(tmpArray, N:=nopts + 1, factor:=1, offset:=0)
                    .Cols.AddCol(Title1:="SRSS", Title2:="Cumulative", UnitType:=Unit_Force, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=CumuVal, DataUnits:="ENGLISH", DesiredUnits:=Units)

                    .SetAll("    Static Shear Loads", "Response Spectrum - Static Shear Loads", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                End With
                Output.AddTable(StaticShearsTable)
                Output.AddBlank()

                ' The totals appended here feed the total row of the vertical load table. The
                ' weight column reuses the mass list because masses are carried in lb.
                Elev_List.Add("Total")
                SS_DXn_Vert_List.Add(Arraylist_Summation(SS_DXn_Vert_List))         'Only needed for the print-outs
                Effect_Mass.Add(Arraylist_Summation(Effect_Mass))
                Dim StaticShearsVert As New clsTableData
                With StaticShearsVert
                    .Cols.AddCol(Title1:="Elev", Title2:="", UnitType:=Unit_Elev2, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Elev_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Mass", Title2:="", UnitType:=Unit_Wt, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Effect_Mass, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Weight", Title2:="", UnitType:=Unit_Force, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=Effect_Mass, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .Cols.AddCol(Title1:="Vertical", Title2:="Load", UnitType:=Unit_Force, horAlign:=HorizontalAlignment.Right, headhoralign:=HorizontalAlignment.Center, data:=SS_DXn_Vert_List, DataUnits:="ENGLISH", DesiredUnits:=Units)
                    .SetAll("    Static Vertical Loads", "Response Spectrum - Vertical Load due to Vertical Acceleration", "", 19, 85, Font_Normal, Font_Normal, True, True, True, True, True, HorizontalAlignment.Left, False)
                End With
                Output.AddTable(StaticShearsVert)
                Output.AddBlank()
                Return Output

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Searches adjacent pairs in list order for the pair whose periods bracket the input:
        ''' Period must be above the lower point's period and at or below the upper one. The
        ''' neighbors' values go to Interpolate, and the result is read from Peri. Fewer than two
        ''' points, a period at or below the first point's, or one above the last point's returns 0,
        ''' and an unsorted list can miss the right pair. Example: with points at 0.1, 0.5 and 1.0
        ''' s, 0.5 falls in the first pair, while 0.05 matches nothing and gives 0.
        ''' </summary>
        Public Function FindResponse(ByRef Period As Single) As Single
            Dim Peri As Single
            Try
                For i As Integer = 0 To List.Count - 2
                    Dim Inst As clsEQ_Response = List.Item(i)
                    Dim InstY As clsEQ_Response = List.Item(i + 1)
                    If Period <= InstY.Period And Period > Inst.Period Then
                        Interpolate(X1:=Inst.Acceleration, Y1:=Peri, X2:=InstY.Acceleration, Y2:=Inst.Period, VarIn:=Period, VarOut:=InstY.Period)
                        FindResponse = Peri
                        Exit For
                    End If
                Next
                Return FindResponse
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Orders points ascending by Period. The members are reached through late binding on
        ''' Object, so an item without a Period member fails at run time.
        ''' </summary>
        Private Class PeriodSortHelper
            Implements IComparer
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                                     Implements IComparer.Compare
                If x.Period > y.Period Then
                    Return 1
                ElseIf x.Period < y.Period Then
                    Return -1
                Else
                    Return 0
                End If
            End Function
        End Class
    End Class
End Module
