' Turns the selected wind code's pressures into nodal load columns for a riser finite-element
' model, and collects that code's report sections. Load_Wind first gives the FEA model and the
' first riser's damping criteria to the wind code objects held in Codes. It then branches on
' Codes.Wind, so only the selected code computes pressures. Each branch stores that code's
' pressures in List_WindPress, builds a load vector from its wind loads and places it as a matrix
' column; the Indian code produces two columns. Joint loads from the risers' external loads are
' then added to every column.
Imports Bluebit.MatrixLibrary
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Graphics

Imports MecaLibrary
Imports IxmeTo.Code_BS
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.ValretroReactions
Imports IxmeTo.Damp_Criteria_Module
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Module Riser
#Region "Classes"

#Region "clsRiser_Collection"
    Partial Public Class clsRiser_Collection
        Inherits CollectionBase
#Region "Ext Loads - Wind"
        ''' <summary>
        ''' Returns a matrix with one column per wind load case. The collection must hold at least
        ''' one riser, since damping is read from List(0). An empty list raises inside the Try and
        ''' goes to the error handling at the end.
        ''' </summary>
        Public Function Load_Wind(ByVal FEA As Meca_RisFEA.clsRisFEA, ByRef TOC As clsTOC_Collection, ByRef Output As clsOutput_Collection) As Matrix
            ' Starting from an empty matrix means a Codes.Wind value that matches no Case returns
            ' a matrix with no columns, so the column loop below does nothing.
            Load_Wind = New Matrix
            Dim LoadVector As New Vector
            Try
                ' Every code object listed here receives the same model, whichever code Codes.Wind
                ' selects.
                With Codes
                    .Wind_ASCE705.FEA = FEA
                    .Wind_CICIND10.FEA = FEA
                    .Wind_Indian.FEA = FEA
                    .Wind_NBCC10.FEA = FEA
                    .Wind_NBCC15.FEA = FEA
                    .Wind_EURO.FEA = FEA
                    .Wind_Manual.FEA = FEA
                    .Wind_BS6399.FEA = FEA
                    .Wind_BSCP3.FEA = FEA
                    .Wind_ASCE710.FEA = FEA
                    .Wind_ASCE716.FEA = FEA

                    ' Damping comes from the first riser only. ASCE 7-05 takes it through
                    ' Damp_Criteria and the other five codes listed use DampCriteria. The
                    ' remaining codes receive damping as a call argument inside their own branch.
                    Dim List_Dammping As clsDamp_Criteria = CType(List(0).Damp_Criteria, clsDamp_Criteria)
                    .Wind_ASCE705.Damp_Criteria = List_Dammping
                    .Wind_CICIND10.DampCriteria = List_Dammping
                    .Wind_EURO.DampCriteria = List_Dammping
                    .Wind_Manual.DampCriteria = List_Dammping
                    .Wind_BS6399.DampCriteria = List_Dammping
                    .Wind_BSCP3.DampCriteria = List_Dammping

                End With

                Select Case Codes.Wind
                    Case IxmeTo.Module_Codes.Code_Wind_ASCE705
                        With Codes.Wind_ASCE705
                            .PassParams(FEA, FEA.DynModes.MinFreqMode, CType(List(0).Damp_Criteria, clsDamp_Criteria))
                            ' For CSA O-322 the STS basis holds only with a single restraint.
                            ' Example: Standard "CSA O-322" with one restraint gives True, while
                            ' two restraints, or any other standard, give False.
                            If MatchStr(Codes.Standard, "CSA O-322") Then
                                If FEA.Restraints.Count > 1 Then
                                    .STS_Basis = False
                                Else
                                    .STS_Basis = True
                                End If
                            Else
                                .STS_Basis = False
                            End If
                            If .STS_Basis Then
                                ' Any guy wire switches the STS route off. Nothing in this method
                                ' sets Disable_STS_Wind back to False.
                                If NumGuys > 0 Then .Disable_STS_Wind = True
                                ' On the STS basis the returned collection replaces Output
                                ' outright, so entries added before this point are dropped; the
                                ' non-STS path appends to Output instead.
                                If .Disable_STS_Wind Then
                                    Output = .Calc_Wind_Press(FEA, Units, TOC)
                                    List_WindPress = .WindPress
                                Else
                                    Output = .Calc_Wind_Press_STS(FEA, Units, TOC)
                                    List_WindPress = .WindPress
                                End If
                            Else
                                Output.Add(.Calc_Wind_Press(FEA, Units, TOC))
                                List_WindPress = .WindPress
                            End If
                            Dim WindVector As Vector = Direction_Vector(1, 0, 0)
                            ' The code's wind loads are applied along global X with a last
                            ' argument of 1.
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            ' The matrix is resized to one column of the vector's length before
                            ' SetColumn writes into that column.
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            ' The load report is generated against the adjusted reference
                            ' elevation RefElevs.Elev_Adj.
                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_ASCE710
                        With Codes.Wind_ASCE710
                            .PassParams(FEA, FEA.DynModes.MinFreqMode, CType(List(0).Damp_Criteria, clsDamp_Criteria))
                            Output.Add(.Calc_Wind_Press(FEA, Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_ASCE716
                        With Codes.Wind_ASCE716
                            .PassParams(FEA, FEA.DynModes.MinFreqMode, CType(List(0).Damp_Criteria, clsDamp_Criteria))
                            Output.Add(.Calc_Wind_Press(FEA, Units, TOC))
                            List_WindPress = .WindPress
                            ' Unlike every other branch, ASCE 7-16 passes -1 as the last argument
                            ' to Create_Load_Vector.
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), -1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_CICIND10
                        With Codes.Wind_CICIND10
                            Dim MinMode As Meca_FEA.clsDynMode = FEA.DynModes.MinFreqMode
                            ' CICIND receives the reference elevations and damping directly in
                            ' Calc_Wind_Press rather than through PassParams.
                            Output.Add(.Calc_Wind_Press(FEA, RefElevs, CType(List(0).Damp_Criteria, clsDamp_Criteria), Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_INDIAN
                        With Codes.Wind_Indian
                            Output.Add(.Calc_Wind_Press(FEA, RefElevs, CType(List(0).Damp_Criteria, clsDamp_Criteria), IsLined, Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            ' The Indian code yields a second, static wind load set that becomes
                            ' column 1, so this code returns two wind cases.
                            Dim LoadVector_Static As Vector = FEA.Create_Load_Vector(.WindLoads_Static, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 2)

                            Load_Wind.SetColumn(0, LoadVector)
                            Load_Wind.SetColumn(1, LoadVector_Static)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                            ' The static set is reported under its own "LOADCASE 2" heading.
                            Output.Add(.WindLoads_Static.Generate_Output(FEA, RefElevs.Elev_Adj, "LOADCASE 2  ", "  TORQUE  ", , Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_NBCC10
                        With Codes.Wind_NBCC10
                            Output.Add(.Calc_Wind_Press(FEA, CType(List(0).Damp_Criteria, clsDamp_Criteria), IsLined, Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_NBCC15
                        With Codes.Wind_NBCC15
                            Output.Add(.Calc_Wind_Press(FEA, CType(List(0).Damp_Criteria, clsDamp_Criteria), IsLined, Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_EURO
                        With Codes.Wind_EURO
                            Output.Add(.Calc_Wind_Press(FEA, CType(List(0).Damp_Criteria, clsDamp_Criteria), Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_BS6399
                        With Codes.Wind_BS6399
                            ' When BS 4076 vortex checking is selected, a separate BS CP3 wind
                            ' object is converted from the British settings and passed to the
                            ' vortex calculation. The resulting along-wind factor is then given to
                            ' the BS 6399 object as Fac_BS4076; otherwise Fac_BS4076 is set to 1.
                            If Codes.Vortex = IxmeTo.Module_Codes.Code_Vortex_BS4076 Then
                                Dim WindBSCP3 As New IxmeTo.Code_BS.clsWind_BSCP3
                                WindBSCP3.Conversion("British", Codes, FEA, CType(List(0).Damp_Criteria, clsDamp_Criteria), Units, TOC, Output)
                                Output.Add(Codes.Vortex_BS4076.Vortex(FEA, FEA.DynModes.MinFreqMode, WindBSCP3, CType(List(0).Damp_Criteria, clsDamp_Criteria), Units, TOC))
                                .Fac_BS4076 = Codes.Vortex_BS4076.Along_Factor
                            Else
                                .Fac_BS4076 = 1
                            End If
                            Output.Add(.Calc_Wind_Press(FEA, CType(List(0).Damp_Criteria, clsDamp_Criteria), Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_BSCP3
                        With Codes.Wind_BSCP3
                            ' This is the same vortex step as in the BS 6399 branch, except that
                            ' the active BS CP3 object is used directly, with no conversion.
                            If Codes.Vortex = IxmeTo.Module_Codes.Code_Vortex_BS4076 Then
                                Output.Add(Codes.Vortex_BS4076.Vortex(FEA, FEA.DynModes.MinFreqMode, Codes.Wind_BSCP3, CType(List(0).Damp_Criteria, clsDamp_Criteria), Units, TOC))
                                .Fac_BS4076 = Codes.Vortex_BS4076.Along_Factor
                            Else
                                .Fac_BS4076 = 1
                            End If
                            Output.Add(.Calc_Wind_Press(FEA, CType(List(0).Damp_Criteria, clsDamp_Criteria), Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                    Case IxmeTo.Module_Codes.Code_Wind_Manual
                        With Codes.Wind_Manual
                            ' The manual code receives only the model and the damping, without a
                            ' minimum-frequency mode.
                            .PassParams(FEA, CType(List(0).Damp_Criteria, clsDamp_Criteria))
                            Output.Add(.Calc_Wind_Press(FEA, Units, TOC))
                            List_WindPress = .WindPress
                            LoadVector = FEA.Create_Load_Vector(.WindLoads, Direction_Vector(1, 0, 0), 1)
                            Load_Wind.Resize(LoadVector.Length, 1)

                            Load_Wind.SetColumn(0, LoadVector)

                            Output.Add(.WindLoads.Generate_Output(FEA, RefElevs.Elev_Adj, , , "", Units, TOC))
                        End With
                End Select

                ' The vector holds six entries per joint; for example, 10 joints give a 60-entry
                ' zero vector, which stays zero when no riser has external loads.
                Dim AddJntLoadVector As New Vector : AddJntLoadVector.Resize(FEA.Joints.Count * 6)
                For Each R As clsRiser In List
                    With R
                        ' Each riser with external loads assigns this vector anew, so the result
                        ' is the one from the last such riser in list order.
                        If .ExtLoads.Count > 0 Then
                            ' The nodal loads are built under the "HARMONIC - NODAL LOADS" label.
                            AddJntLoadVector = .ExtLoads.LoadVector(FEA, "HARMONIC - NODAL LOADS", True)
                        End If
                    End With
                Next

                ' The same joint loads are added to every wind column, for example to both columns
                ' for the Indian code. The addition relies on the wind vectors having the same
                ' length as the joint vector.
                For i As Integer = 0 To Load_Wind.Cols - 1
                    Dim C As Vector = Load_Wind.ColVector(i)
                    C += AddJntLoadVector
                    Load_Wind.SetColumn(i, C)
                Next
                If RefElevs.Encl_Elev > 0 Then
                    For i As Integer = 0 To FEA.Members.Count - 1
                    Next
                End If

            Catch ex As Exception
                ' With ShowErrors on, the message is logged to the export folder and autosave is
                ' turned off. The method then returns whatever Load_Wind held at the moment of
                ' failure, which may be empty or partly filled. Otherwise the exception propagates
                ' to the caller.
                If GlobalState.ShowErrors = True Then
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                    Exit Function
                Else
                    Throw ex
                End If
            End Try
        End Function
#End Region
    End Class
#End Region 'clsRiser_Collection


#End Region 'Classes


End Module
End Namespace
