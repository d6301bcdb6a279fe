' Assembles the printed report for a collection of risers into one output collection and returns
' it. First come a title header, a notice, company and project information, the output path, the
' analysis type, the design method and the reference elevations. Then each riser appends a section
' for each component it actually has. The code, deflection-criteria and load-configuration
' sections come last. The same TOC object is passed to the sub-generators. Several values come
' from module-level state such as Settings, RefElevs, Configs and NumGuys rather than from
' parameters.
Imports DevDept.Eyeshot.Entities
Imports Devdept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports System.Drawing.Drawing2D
Imports MecaLibrary
Imports MecaLibrary.ExcelCode
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.ValretroPlot3D
Imports IxmeTo
Imports IxmeTo.Module_Codes
Imports IxmeTo.Module_GeneralInfo
Imports IxmeTo.Module_Lift
Imports Classes_Settings
Namespace BribeLor
Partial Public Module Riser
Partial Public Class clsRiser_Collection
    Inherits CollectionBase

    ''' <summary>
    ''' Sections are appended in a fixed order, so moving a call changes where that section appears
    ''' in the report. If an exception is caught while ShowErrors is True, the caller gets whatever
    ''' was appended before the failure.
    ''' </summary>
    Public Function Generate_Output(ByVal Units As String, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, ByVal LiftAnal As Boolean) As MecaLibrary.MecaOutput.clsOutput_Collection

        ' This stays empty and is passed only to the title header.
        Dim myRangeName As String = ""

        ' The result is created before the Try, so a partial collection still exists if the Catch
        ' swallows an exception.
        Generate_Output = New MecaLibrary.MecaOutput.clsOutput_Collection

        Try

            ' The title text depends on the licence state, and a licensed run appends an extra
            ' resource string to it.
            Dim strTitle As String = MecaLibrary.Meca_Version.Ver.SoftwareTitle(My.Resources.Pre_38, AppState.GlobalState.IsLicensed)
            If AppState.GlobalState.IsLicensed = True Then
                strTitle += My.Resources.Pre_104506
            End If

            Generate_Output.AddHdr(My.Resources.Pre_104536, strTitle, myRangeName, My.Resources.Elipses, HorizontalAlignment.Center, Color.Crimson, 20, FontStyle.Bold)

            Dim strOutput As String = ""
            ' ShowWarnings picks which of two notice texts appears under the title. The text is
            ' passed through MultiLine before being printed in bold orange.
            If AppState.GlobalState.ShowWarnings = True Then
                strOutput = MultiLine(My.Resources.Pre_104578)
            Else
                strOutput = MultiLine(My.Resources.Pre_104734)
            End If
            Generate_Output.AddLine(strOutput, Color.Orange, HorizontalAlignment.Center, 14, FontStyle.Bold)

            Generate_Output.AddBlank()
            Generate_Output.Add(Proj_Comp_Info(CompanyInfo, ProjInfo, Units))
            Generate_Output.AddBlank()

            ' The split threshold (75) differs from the chunk length (85). For example, an
            ' 80-character path takes the split branch: it gets its own label line, then one line
            ' per element that Split_Into_Arraylist returns.
            If Len(AppState.GlobalState.OutputPath) > 75 Then          'Break up into 85 character lines
                Dim arrLines As ArrayList = Split_Into_Arraylist(AppState.GlobalState.OutputPath, 85)
                Generate_Output.AddLine(My.Resources.Pre_104774, , HorizontalAlignment.Left)
                For x = 0 To arrLines.Count - 1
                    Generate_Output.AddLine(arrLines(x), , HorizontalAlignment.Left)
                Next
            Else
                Generate_Output.AddLine(My.Resources.Pre_104806 & AppState.GlobalState.OutputPath, , HorizontalAlignment.Left)
            End If
            Generate_Output.AddBlank()

            Generate_Output.AddHdr(My.Resources.Pre_104840, My.Resources.Pre_104876, , My.Resources.Elipses, HorizontalAlignment.Left, MecaGeneral.ColorHdr, , FontStyle.Bold)

            ' Guyed risers, and unguyed risers run with Nonlinear set, both get the nonlinear text
            ' and the load-step count. With NumGuys = 0 and Nonlinear False, the else branch
            ' prints the other analysis text.
            If (NumGuys > 0) Or (NumGuys = 0 And Settings.Nonlinear = True) Then
                Generate_Output.AddLine(My.Resources.Pre_104914, , HorizontalAlignment.Left)
                Generate_Output.AddLine(My.Resources.Pre_104974 & StrInt(Settings.LoadSteps) & My.Resources.Pre_105012, , HorizontalAlignment.Left)
            Else
                Generate_Output.AddLine(My.Resources.Pre_105150, , HorizontalAlignment.Left)
            End If

            ' The ASD flag chooses between the two design-method lines.
            If LoadCombos.ASD = True Then
                Generate_Output.AddLine(My.Resources.Pre_105202, , HorizontalAlignment.Left)
            Else
                Generate_Output.AddLine(My.Resources.Pre_105310, , HorizontalAlignment.Left)
            End If

            Generate_Output.AddBlank()
            ' The right-hand value is the top elevation, Stack_Ht + Base_Dist + Grade_Elev. For
            ' example, 100 + 2 + 0 prints 102 in elevation units.
            Generate_Output.Add2Col(My.Resources.Pre_105410, Stack_Ht, Unit_Elev, My.Resources.Pre_105450, Stack_Ht + Base_Dist + RefElevs.Grade_Elev, Unit_Elev, My.Resources.Valretro_17631)
            Generate_Output.Add2Col(My.Resources.Pre_105498, RefElevs.Grade_Elev, Unit_Elev, My.Resources.Pre_105532, RefElevs.Grade_Elev + RefElevs.Base_Dist, Unit_Elev, My.Resources.Valretro_17631)
            Generate_Output.AddBlank()
            ' With plant elevations, RefElevs supplies its own adjustment note. Otherwise a fixed
            ' note is printed with the elevation unit string.
            If RefElevs.Plant_Elevs = True Then
                Generate_Output.AddLine(RefElevs.Elev_Adj_Note(Units), , HorizontalAlignment.Left)
            Else
                Generate_Output.AddLine(My.Resources.Pre_105568 & Unit_Elev.UnitStr(Units), , HorizontalAlignment.Left)
            End If
            Generate_Output.AddBlank()

            Dim myriser As clsRiser
            ' Risers are reported in list order, and the index x is used below to restrict the
            ' damping-device output to the first riser.
            For x = 0 To List.Count - 1
                myriser = List(x)
                With myriser

                    ' The diameter, thickness and corrosion section is always written. Every later
                    ' section is added only when the riser has that component.
                    Generate_Output.Add(.Output_DiaThkCor(TOC))

                    If .RisMatls.Count > 0 Then
                        Generate_Output.AddBlank()
                        Generate_Output.Add(.RisMatls.Generate_Output(Units, TOC))
                    End If

                    If .Guys.NumGuys > 0 Then
                        ' FEA_Setup runs on the first load configuration just before each guyed
                        ' riser's guy section is generated.
                        FEA_Setup(Configs(0), False, False, 1, 1, Nothing)
                        Generate_Output.Add(.Guys.Generate_Output(Settings.Dir_Angle, Settings.Install_Temp, Units))
                    End If

                    If .Piping.Count > 0 Then
                        Generate_Output.Add(.Piping.Generate_Output(TOC, Units, CheckOut))
                    End If
                    If .Platforms.Count > 0 Then
                        Generate_Output.Add(.Platforms.Generate_Output(Units, .Diameters, .Thickness, TOC))
                    End If
                    If .Ladders.Count > 0 Then
                        Generate_Output.Add(.Ladders.Generate_Output(TOC, Units))
                    End If
                    If .GenAttachUni.Count > 0 Then
                        Generate_Output.Add(.GenAttachUni.Generate_Output(TOC, Units))
                    End If
                    If .GenAttachConc.Count > 0 Then
                        Generate_Output.Add(.GenAttachConc.Generate_Output(TOC, Units))
                    End If
                    If .Refractory.Count > 0 Then
                        Generate_Output.Add(.Refractory.Generate_Output(TOC, Units))
                    End If
                    ' Flare and baseplate are tested by their Type text against "None" rather than
                    ' by a count.
                    If .Flare.Type <> "None" Then
                        Generate_Output.Add(.Flare.Generate_Output(Units))
                    End If
                    If .ExtLoads.Count > 0 Then
                        Generate_Output.Add(.ExtLoads.Generate_Output(Units, LiftAnal))
                    End If
                    If .VerStiffs.Count > 0 Then
                        Generate_Output.Add(.VerStiffs.Generate_Output(TOC, Units))
                    End If
                    If .StiffRings.Count > 0 Then
                        Generate_Output.Add(.StiffRings.Generate_Output(TOC, Units, My.Resources.Pre_105632))
                    End If
                    If .Breech.Count > 0 Then
                        Generate_Output.Add(.Breech.Generate_Output(TOC, Units))
                    End If
                    If .NozRound.Count > 0 Then
                        Generate_Output.Add(.NozRound.Generate_Output(TOC, Units))
                    End If
                    ' Strakes are printed only when the riser's vortex device equals one specific
                    ' resource value and at least one strake exists.
                    If myriser.Damp_Criteria.Vortex_Device = My.Resources.Pre_35001 And .Strakes.Count > 0 Then
                        Generate_Output.Add(.Strakes.Generate_Output(Units, .Diameters, RefElevs))
                    End If

                    ' The damping-device section comes from the first riser only. The third Case
                    ' matches a device value but adds nothing.
                    If x = 0 Then
                        Select Case myriser.Damp_Criteria.Vortex_Device
                            Case My.Resources.Pre_97392
                                Generate_Output.Add(.TMDCol.Generate_Output(Units, RefElevs))
                            Case My.Resources.Pre_97484
                                Generate_Output.Add(.Damper.Generate_Output(Units, RefElevs))
                            Case My.Resources.Pre_99164
                        End Select
                    End If

                    If .Baseplate.Type <> "None" Then
                        Generate_Output.Add(.Baseplate.Generate_Output(Units, .Diameters, .Thickness))
                    End If
                    If .StrucFlanges.Count > 0 Then
                        ' Structural flanges get their own header line ahead of their generated
                        ' output.
                        Generate_Output.AddHdr(My.Resources.Pre_105676, My.Resources.Pre_105746, , My.Resources.Elipses, HorizontalAlignment.Left, , 12, FontStyle.Bold)
                        Generate_Output.Add(.StrucFlanges.Generate_Output(Units, .Diameters, .Thickness))
                    End If
                    If .Jackets.Count > 0 Then
                        Generate_Output.Add(.Jackets.Generate_Output(TOC, Units))
                    End If
                    If .Pressures.Count > 0 Then
                        Generate_Output.Add(.Pressures.Generate_Output(Units))
                    End If
                End With
            Next

            ' The code section is added once, after all risers, and receives both the lift flag
            ' and the Lift data.
            Generate_Output.Add(Codes.Generate_Output(Units, TOC, LiftAnal, Lift))

            ' Deflection criteria are skipped for lift analysis. They use the first diameter entry
            ' of the first riser, so an empty collection makes List(0) throw, and the Catch then
            ' handles it.
            If LiftAnal = False Then
                Dim firstRiser As clsRiser = List(0)
                Dim RiserDiameter As Double = firstRiser.Diameters(0).Diameter
                Generate_Output.Add(Defl_Criteria.Generate_Output(RiserDiameter, Stack_Ht, NumGuys, Units))
            End If

            ' The load configurations of the run, also printed for lift analysis.
            Generate_Output.Add(Configs.Generate_Output(Units))

        Catch ex As Exception
            ' With ShowErrors off, the exception propagates to the caller. Otherwise the message
            ' is logged to the export folder, auto-save is switched off, and the partial output is
            ' returned.
            If AppState.GlobalState.ShowErrors = False Then Throw ex
            ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
            AppState.GlobalState.IsAutoSave = False
        End Try

    End Function

End Class
End Module
End Namespace
