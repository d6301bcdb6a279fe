' Assembles the basic load cases of a riser model as named load vectors in a
' clsLoadPrimary_Collection, one set for ordinary analysis and one for lifting. Loads_Primary adds
' dead, live, operating, temperature, wind and seismic cases, plus extra cases for guyed risers,
' taking each vector from a Load_* helper. Each helper gets a fresh output collection, which is
' appended to the caller's Output only when it is non-empty. Vortex loading runs last because
' Load_Vortex receives the cases already collected. Loads_Lift builds only gravity plus the lift
' impact increment, and both methods share the same error handling.
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_Loading
Imports IxmeTo.Module_Codes
Imports IxmeTo.Module_Lift

Namespace BribeLor
Partial Module Riser

#Region "Functions and Sub to change be moved here"
    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

#Region "Functions and Sub"
        ''' <summary>
        ''' Static cases are computed on FEA_MinFreq, seismic on FEA_MinPer and vortex on
        ''' FEA_Dynamic. FEA is used only for external dead loads. Output and TOC may be Nothing,
        ''' and then the results meant for them are not kept.
        ''' </summary>
        Public Function Loads_Primary(ByVal FEA_MinFreq As clsRisFEA,
                                      ByVal FEA_MinPer As clsRisFEA,
                                      Optional FEA_Dynamic As clsRisFEA_Collection = Nothing,
                                      Optional ByRef DynMode_Vortex As clsDynMode = Nothing,
                                      Optional FEA As clsRisFEA = Nothing,
                                      Optional ByRef Output As clsOutput_Collection = Nothing,
                                      Optional ByRef TOC As clsTOC_Collection = Nothing,
                                      Optional Damp_Pad_Est As Boolean = False) As clsLoadPrimary_Collection

            ' Created before the Try so that cases added before a logged exception are still
            ' returned to the caller.
            Dim localLoads_Primary As New clsLoadPrimary_Collection

            Try
                ' The numbered tags posted to the progress form show which stage of assembly was
                ' reached.
                AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N1-")
                Dim Load_Dynamic As Vector
                Dim Live_Load As Vector
                Dim Oper_Load As Vector
                Dim Seismic_Load As Matrix
                Dim Vortex_Load As Matrix
                Load_Dynamic = New Vector
                ' Sized to the model's NEQ equations with no values assigned in this method; this
                ' same vector is later passed as the Temp and FTpre cases.
                Load_Dynamic.Resize(FEA_MinFreq.NEQ)
                'init. static load vector
                AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N2-")
                ' Counts the cases as they are added; in the guyed branch it is 1 when the HorLift
                ' index Load_Combo + 1 = 2 is computed.
                Dim Load_Combo As Integer
                Load_Combo = 0
                '-------------------------------------------------    DEAD
                Dim Load_Dead As New Vector
                ' Self-weight: mass loads applied along the downward Y direction (0, -1, 0) with
                ' factor 1.
                Load_Dead = FEA_MinFreq.Create_Mass_Load_Vector(MecaLibrary.MecaFunctions.Direction_Vector(0, -1, 0), 1)
                Dim Load_Dead_External As Vector
                Load_Dead_External = New Vector
                ' External dead loads are gathered only when FEA is supplied, sized at six degrees
                ' of freedom per joint.
                If FEA IsNot Nothing Then
                    Load_Dead_External.Resize(FEA.Joints.Count * 6)
                    For Each Riser As clsRiser In List
                        With Riser
                            ' Risers without external loads leave the vector as sized above.
                            If .ExtLoads.Count > 0 Then Load_Dead_External = .ExtLoads.LoadVector(FEA, "Dead", False)
                        End With
                    Next
                ' Summed with self-weight, so FEA.Joints.Count * 6 has to match FEA_MinFreq.NEQ
                ' for the two vectors to combine.
                Load_Dead += Load_Dead_External
            End If
            localLoads_Primary.Add("Dead", "Dead Load ", "Dead", Load_Dead)
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N3-")
            ' Guyed risers get a HorLift case, a vector of NEQ entries given no values here, added
            ' with an explicit index.
            If IsGuyed() Then
                Load_Combo = Load_Combo + 1
                Dim Load_TapDn As New Vector(FEA_MinFreq.NEQ)
                localLoads_Primary.Add(Load_Combo + 1, "HorLift", "HorLift", "LiftPin", Load_TapDn)
            End If
            '-------------------------------------------------    LIVE
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N4-")
            Dim Output_Live As New clsOutput_Collection
            Live_Load = New Vector
            Live_Load.Resize(FEA_MinFreq.NEQ)
            ' Load_Live receives TOC as passed, which may be Nothing.
            Live_Load = Load_Live(FEA_MinFreq, TOC, Output_Live)
            Load_Combo = Load_Combo + 1
            localLoads_Primary.Add("Live", "Live Load ", "Live", Live_Load)
            '-------------------------------------------------    OPE
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N5-")
            Dim Output_Oper As New clsOutput_Collection
            Oper_Load = New Vector
            Oper_Load.Resize(FEA_MinFreq.NEQ)
            Oper_Load = Load_Oper(FEA_MinFreq, Output_Oper)
            Load_Combo = Load_Combo + 1
            localLoads_Primary.Add("Ope", "Operation Load ", "Ope", Oper_Load)
            '--------------------------------------------------TEMPERATURE
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N8-")
            Load_Combo = Load_Combo + 1
            ' Temperature case uses Load_Dynamic, which nothing in this method fills.
            localLoads_Primary.Add("Temp", "Temperature Load ", "Temp", Load_Dynamic)

            '-------------------------------------------------  Guy Line PreTension
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N9-")
            If IsGuyed() Then
                Load_Combo = Load_Combo + 1
                ' Guy line pretension case, only for guyed risers, also uses Load_Dynamic.
                localLoads_Primary.Add("FTpre", "FTpre", "FTpre", Load_Dynamic)
            End If

            '-------------------------------------------------    WIND
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N10-")
            Dim Output_Wind As New clsOutput_Collection
            Dim Load_Wind_Matrix As New Matrix
            Load_Wind_Matrix = Load_Wind(FEA_MinFreq, TOC, Output_Wind)
            ' Under the BELL wind code the wind matrix has x and z columns, giving two cases;
            ' otherwise only column 0 becomes Windx.
            If MatchStr(Codes.Wind, "BELL") Then
                Load_Combo = Load_Combo + 1
                localLoads_Primary.Add("Windx", "Wind x ", "Windx", Load_Wind_Matrix.ColVector(0))
                Load_Combo = Load_Combo + 1
                localLoads_Primary.Add("Windz", "Wind z ", "Windz", Load_Wind_Matrix.ColVector(1))
            Else
                Load_Combo = Load_Combo + 1
                localLoads_Primary.Add("Windx", "Wind x ", "Windx", Load_Wind_Matrix.ColVector(0))
            End If
            ' Wind output is forwarded only when non-empty and when the caller supplied Output.
            If (Output_Wind.Count > 0) And Output IsNot Nothing Then Output.Add(Output_Wind)
            '-------------------------------------------------    SEISMIC
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N11-")
            Dim Output_Seismic As New clsOutput_Collection
            Seismic_Load = New Matrix
            ' Seismic loads use the minimum-period model and Units; Nothing means no seismic case
            ' is added.
            Seismic_Load = Load_Seismic(FEA_MinPer, TOC, Units, Output_Seismic)
            Dim Load_Seismic_Temp As New Vector
            Load_Seismic_Temp.Resize(FEA_MinFreq.NEQ)
            If Not Seismic_Load Is Nothing Then
                Load_Combo = Load_Combo + 1
                Load_Seismic_Temp = Seismic_Load.ColVector(0)
                ' Clone gives the collection its own vector, separate from the extracted column
                ' held in Load_Seismic_Temp.
                localLoads_Primary.Add("SeisX", "SeisX", "SeisX", Load_Seismic_Temp.Clone)
                If (Output_Seismic.Count > 0) And Output IsNot Nothing Then Output.Add(Output_Seismic)
                ' A second column adds SeisZ; with one column only SeisX exists.
                If Seismic_Load.Cols = 2 Then
                    Load_Combo = Load_Combo + 1
                    Dim Load_Seismic_Temp2 As New Vector
                    Load_Seismic_Temp2.Resize(FEA_MinFreq.NEQ)
                    Load_Seismic_Temp = Seismic_Load.ColVector(1)
                    localLoads_Primary.Add("SeisZ", "SeisZ", "SeisZ", Load_Seismic_Temp.Clone)
                End If
            End If
            '-------------------------------------------------    VORTEX
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N12-")
            Dim TOC_Vortex As New clsTOC_Collection
            Dim Output_Vortex As New clsOutput_Collection
            ' Load_Vortex receives localLoads_Primary, so it must run after all other cases are
            ' added; DynMode_Vortex is ByRef and may be replaced by it.
            Vortex_Load = Load_Vortex(FEA_Dynamic,
                                      DynMode_Vortex,
                                      localLoads_Primary,
                                      Units,
                                      TOC_Vortex,
                                      Output_Vortex,
                                      Damp_Pad_Est)
            If (Output_Vortex.Count > 0) And (Output IsNot Nothing) Then Output.Add(Output_Vortex)
            ' Vortex table-of-contents entries are passed on only if the caller supplied TOC.
            If TOC IsNot Nothing Then TOC.Add(TOC_Vortex)
            AppState.GlobalState.ProgressForm.AddItem("RISER/LOADS_PRIM -N13-")
        Catch ex As Exception
            ' With ShowErrors set, the error is logged to the export folder, autosave is turned
            ' off and the partly built collection is returned; otherwise the exception is
            ' rethrown.
            If AppState.GlobalState.ShowErrors Then
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            Else
                Throw ex
            End If
        End Try
        Return localLoads_Primary
    End Function


    ''' <summary>
    ''' Lift Loads
    ''' </summary>
    ''' <param name="FEA"></param>
    ''' <param name="Output"></param>
    ''' <param name="TOC"></param>
    ''' <returns></returns>
    Public Function Loads_Lift(ByVal FEA As clsRisFEA, _
                               ByRef Output As clsOutput_Collection, _
                               ByRef TOC As clsTOC_Collection) As clsLoadPrimary_Collection

        ' Created before the Try so that a logged failure still returns whatever cases were built.
        Dim localLoads_Lift As New clsLoadPrimary_Collection

        Try

            'DEAD LOADS ------------------------------------------------------------
            'Initialize static load vector
            Dim Load_Dead As New Vector
            Load_Dead.Resize(FEA.NEQ)

            'Total Number of basic loads
            Dim Load_NbTot As Integer = 0

            'Gravity
            Dim Load_Gravity = FEA.Create_Mass_Load_Vector(MecaLibrary.MecaFunctions.Direction_Vector(0, -1, 0), 1)
            ' Gravity case: mass loads downward with factor 1.
            localLoads_Lift.Add("Dead", "Dead Load ", "Dead", Load_Gravity)

            'LIFT ------------------------------------------------------------------
            'Increase on lift load
            Dim Load_Lift = FEA.Create_Mass_Load_Vector(MecaLibrary.MecaFunctions.Direction_Vector(0, -1, 0), Lift.ImpactFac - 1)
            ' Factor ImpactFac - 1 holds only the increase above self-weight, so Dead plus LIFT
            ' gives ImpactFac times gravity; for example ImpactFac 1.5 gives a LIFT case of 0.5
            ' times self-weight.
            localLoads_Lift.Add("LIFT", "Lift Load(s)", "LIFT", Load_Lift)

        Catch ex As Exception
            ' Same handling as Loads_Primary: log, disable autosave and return partial results, or
            ' rethrow when ShowErrors is off.
            If AppState.GlobalState.ShowErrors Then
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            Else
                Throw ex
            End If
        End Try

        Return localLoads_Lift
    End Function

#End Region

    End Class

#End Region

End Module
End Namespace
