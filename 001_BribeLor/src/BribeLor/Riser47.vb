Imports Bluebit.MatrixLibrary

Imports MecaLibrary.FEA_MathFunctions
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.ValretroErrors
Imports MecaLibrary.ValretroEnums
Imports MecaLibrary.ValretroObjects
Imports MecaLibrary.Valretro_RecFoundation
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_Loading
Imports IxmeTo.Damp_Criteria_Module

Imports devDept
Imports devDept.Eyeshot
Imports devDept.Graphics

Namespace BribeLor
Partial Public Module Riser

    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Load the Seismic loads onto the model.
        ''' </summary>
        Public Function Load_Seismic(FEA As clsRisFEA, ByRef TOC As clsTOC_Collection, Units As String, ByRef Output As clsOutput_Collection) As Matrix
            Dim Seismic As New Vector
            Dim VertSeismic As New Vector

            Load_Seismic = New Matrix

            ' List(0) is read before the Try, so an empty collection raises an error here that the
            ' trap at the end never catches. Only the first riser feeds the weight summary and the
            ' masses.
            Dim Ris As clsRiser = List(0)
            Dim ELoad As clsRiser = Ris.Clone

            Dim LF As New clsLoadFac_Collection
            ' Masses are attached to tFEA and each code routine runs on tFEA, while every load
            ' vector is built against FEA.
            Dim tFEA As clsRisFEA = FEA.Clone

            Try
                ' The match is on the exact string. Any value not listed falls to Case Else, and
                ' only the user-defined earthquake loads are returned.
                Select Case Codes.Seismic
                    Case IxmeTo.Module_Codes.Code_Seismic_IBC12
                        With Codes.EQ_IBC12

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            ' The seismic factor is fixed at 1; only the live and operating
                            ' factors come from the selected code settings.
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            ' The weight summary is written before the masses are applied and uses
                            ' the three factors just added to LF.
                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            ' The masses must be on tFEA before the code routine below, which
                            ' takes tFEA to compute the forces.
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads
                            .SeismicLoads.Clear()

                            '- Compute Fsi based on the coefficient of IBC 1630.3.2
                            Output.Add(.Seismic_IBC12(tFEA, RefElevs.Elev_Adj(), Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            '- The horizontal load should be applied as dead load,
                            '- which is the same as the value applied through T1 in LBRSe.
                            '- So apply it directly to the load vector instead
                            '- of adding it to the above load.
                            VertSeismic = FEA.Create_Load_Vector(.SeismicLoadsVertical, Direction_Vector(0.0, -1.0, 0.0), 1.0)

                            ' Fea here is the same parameter as FEA, since Visual Basic names are
                            ' not case-sensitive.
                            Output.Add(.SeismicLoads.Output(Fea, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        ' This column is set again after the Select, once the external loads have
                        ' been added to Seismic.
                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    Case IxmeTo.Module_Codes.Code_Seismic_IBC15
                        With Codes.EQ_IBC15

                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads.
                            .SeismicLoads.Clear()

                            '- Compute Fsi based on the coefficient of IBC 1634.2
                            Output.Add(.Seismic_IBC15(tFEA, RefElevs.Elev_Adj(), Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            '- The horizontal load should be applied as dead load,
                            '- which is the same as the value applied through T1 in LBRSe.
                            '- So apply it directly to the load vector instead
                            '- of adding it to the above load.
                            VertSeismic = FEA.Create_Load_Vector(.SeismicLoadsVertical, Direction_Vector(0.0, -1.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    Case IxmeTo.Module_Codes.Code_Seismic_Indian
                        With Codes.EQ_Indian

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads.
                            .SeismicLoads.Clear()

                            '- Compute Fsi.
                            Output.Add(.Seismic_Output(tFEA, CType(CallByName(List(0), Resources2.StringTable.GetString(101884), CallType.Get), clsDamp_Criteria), Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        ' This case builds no vertical vector, so VertSeismic keeps the empty
                        ' vector created at the top.
                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    Case IxmeTo.Module_Codes.Code_Seismic_NBCC10
                        With Codes.EQ_NBCC10

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads.
                            .SeismicLoads.Clear()

                            '- Compute Fsi based on the coefficient of NBCC.
                            Output.Add(.Seismic(tFEA, Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    Case IxmeTo.Module_Codes.Code_Seismic_NBCC15
                        With Codes.EQ_NBCC15

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads.
                            .SeismicLoads.Clear()

                            '- Compute Fsi based on the coefficient of NBCC.
                            Output.Add(.Seismic(tFEA, Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    Case IxmeTo.Module_Codes.Code_Seismic_UBC
                        With Codes.EQ_UBC

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads.
                            .SeismicLoads.Clear()

                            '- Compute Fsi.
                            Output.Add(.Seismic(tFEA, Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    Case IxmeTo.Module_Codes.Code_Seismic_Response
                        With Codes.EQ_Response

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads.
                            .SeismicLoads.Clear()

                            ' The response spectrum routine takes tFEA, which carries the masses
                            ' applied just above.
                            Output.Add(.RespSpect(tFEA, Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            '- The horizontal load should be applied as dead load,
                            '- which is the same as the value applied through T1 in LBRSe.
                            '- So apply it directly to the load vector instead
                            '- of adding it to the above load.
                            VertSeismic = FEA.Create_Load_Vector(.SeismicLoadsVertical, Direction_Vector(0.0, 1.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    Case IxmeTo.Module_Codes.Code_Seismic_Euro
                        With Codes.EQ_Euro

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            '- Check for previous Seismic Loads.
                            .SeismicLoads.Clear()

                            ' The Euro routine takes the adjusted reference elevations but builds
                            ' no vertical vector.
                            Output.Add(.Seismic(tFEA, RefElevs.Elev_Adj(), Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                        Load_Seismic.Resize(Seismic.Length, 1)
                        Load_Seismic.SetColumn(0, Seismic)

                    ' Unlike the other cases, Manual does not fill Load_Seismic inside its branch.
                    ' It is filled after the Select like the rest.
                    Case IxmeTo.Module_Codes.Code_Seismic_Manual
                        With Codes.EQ_Manual

                            '- Get the load factors.
                            LF.Add("Seismic", 1)
                            LF.Add("Live", .Fac_Live)
                            LF.Add("Operating", .Fac_Oper)

                            Output.Add(ELoad.CalcWeightSummary(Nothing, LF, "'Equivalent Static Load Analysis", False, CheckOut))

                            '- Add the mass to the model in the form of Member-Joint loads.
                            tFEA.Masses = ELoad.RisMasses.ConvertToMembJointLoads(tFEA, False)
                            tFEA.Apply_Masses_to_MembJoints()

                            ' SeismicLoads is cleared before the routine below refills it, so
                            ' loads from an earlier run are not carried into the load vector.
                            .SeismicLoads.Clear()

                            '- Compute Fsi.
                            Output.Add(.Seismic(tFEA, RefElevs.Elev_Adj(), Units, TOC))

                            '- Build the load vector for the Seismic X direction.
                            Seismic = FEA.Create_Load_Vector(.SeismicLoads, Direction_Vector(1.0, 0.0, 0.0), 1.0)

                            '- The horizontal load should be applied as dead load,
                            '- which is the same as the value applied through T1 in LBRSe.
                            '- So apply it directly to the load vector instead
                            '- of adding it to the above load.
                            VertSeismic = FEA.Create_Load_Vector(.SeismicLoadsVertical, Direction_Vector(0.0, 1.0, 0.0), 1.0)

                            Output.Add(.SeismicLoads.Output(FEA, RefElevs.Elev_Adj(), "'Equivalent Static Load Analysis",,, Units, TOC))

                        End With

                    Case Else

                        ' There are six degrees of freedom per joint. With 10 joints, Seismic gets
                        ' 60 zero entries, so the external loads can be added to it below.
                        Seismic.Resize(FEA.Joints.Count * 6)

                End Select

                '- Loop through the contents of the external loads and add them 
                '- to the external loads vector.

                Dim eLoads As New Vector
                ' This uses the same six-per-joint length and stays all zero when no riser has
                ' external loads.
                eLoads.Resize(FEA.Joints.Count * 6)

                For Each R As clsRiser In Me
                    With R
                        ' Risers without external loads are skipped and leave eLoads as it is.
                        If .ExtLoads.Count > 0 Then
                            eLoads = .ExtLoads.LoadVector(FEA, "Earthquake Loads", True)
                        End If
                    End With
                Next

                '- Add all the Earthquake loads together.

                Seismic += eLoads

                ' Load_Seismic is rebuilt here because Seismic now includes the external loads.
                ' This replaces the column set inside the chosen case.
                Load_Seismic.Resize(Seismic.Length, 1)
                Load_Seismic.SetColumn(0, Seismic)

                ' VertSeismic starts as a New Vector, so cases that never assign it also reach
                ' this branch with that initial vector.
                If VertSeismic IsNot Nothing Then
                    ' Column 1 holds the vertical vector. The IBC cases build it along -Y, while
                    ' Response Spectrum and Manual build it along +Y.
                    Load_Seismic.Resize(Seismic.Length, 2)
                    Load_Seismic.SetColumn(1, VertSeismic)
                End If

            Catch ex As Exception
                ' With error trapping off, the exception goes to the caller. With it on, the error
                ' is logged, autosave is turned off, and Load_Seismic is returned as far as it was
                ' built, possibly still an empty matrix.
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString(), AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try

        End Function

    End Class

End Module
End Namespace
