' Emits STAAD.Pro dead-load commands for the riser into a RichTextBox, writing one load block in a
' fixed order: a unit line, an optional LOAD header, uniform loads from RisMasses spread over
' joints and merged by StaadPro_Consolidate, point joint loads from RisMasses, then a SELFWEIGHT
' line for vertical directions. Every magnitude is multiplied by Sign and formatted through
' Unit_WtUni or Unit_Wt in the current Units, so the caller picks both the axis and the sense of
' the loads. Whether errors are rethrown or logged depends on GlobalState.ShowErrors.
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.Riser_Elements

Imports System.Math
Imports MecaLibrary
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Module Riser

    'Riser Class Variables	
    Partial Public Class clsRiser
        Implements ICloneable

        ''' <summary>
        ''' Dead_Dir is the axis token written into each load line, and Corroded is passed to ID, so
        ''' it selects which inner diameter the area calculation uses.
        ''' </summary>
        Public Overloads Sub StaadPro_DeadLoad(ByRef rtb As RichTextBox, ByVal Load_Case_Num As Integer, ByVal Load_Case_Desc As String, ByVal Dead_Dir As String, ByVal Sign As Double, Optional ByVal Corroded As Boolean = False)

            Try

                'Staad.Pro Dead Load input

                'Define Direction
                Dim Dead_Str As String = ""
                ' X yields FX with no trailing space, while any other axis yields a prefix with a
                ' trailing space, e.g. Y gives "FMY ".
                If Dead_Dir = "X" Then
                    Dead_Str = "FX"
                Else
                    Dead_Str = "FM" & Dead_Dir & " "
                End If

                RTB_Norm_Line(rtb, 0)
                StaadPro_Units_PoundFeet(rtb, Units)
                RTB_Norm_Line(rtb, 0)

                ' A zero or negative case number writes the block without its own LOAD command or
                ' description.
                If Load_Case_Num > 0 Then
                    RTB_Norm_Line(rtb, 0, "LOAD " & Load_Case_Num.ToString & " " & Load_Case_Desc)
                    RTB_Norm_Line(rtb, 0, "")
                End If

                RTB_Norm_Line(rtb, 0)
                RTB_Norm_Line(rtb, 0, "** Joint Loads - Riser elements dead load perdiction with corrosion.")

                Dim JtLoad_ID As New ArrayList 'Member number
                Dim JtLoad_Val As New ArrayList

                ' The loop stops before the last element of RisElems.
                For i = 0 To RisElems.Count - 2

                    Dim Riser As clsRisElem = RisElems(i)
                    With Riser

                        ' Weight per unit length is the annulus area times density, e.g. OD 2 and
                        ' ID 1 give π/4 × (4 − 1) ≈ 2.356 × Dens.
                        Dim Weight_Force As Double = PI / 4 * (.OD ^ 2 - .ID(Corroded) ^ 2) * .Dens

                        Dim Read_Str As String = Dead_Str & Unit_WtUni.SendStrToForm(Sign * Weight_Force, Units, False)

                        'Skip zero area elements
                        If Weight_Force <> 0 Then
                            'Save For Later
                            JtLoad_ID.Add(i + 1)
                            JtLoad_Val.Add(Read_Str)
                        End If

                    End With
                Next

                '***ADD JOINT LOADS FROM RISER MASSES COLLECTION
                Dim JtLoad_JointDesc As New ArrayList
                Dim JtLoad_JointID As New ArrayList
                Dim JtLoad_JntDead_Str As New ArrayList

                For i = 0 To RisMasses.Count - 1
                    Dim Masse As clsRisMembJointLoad = RisMasses(i)
                    With Masse

                        If .LoadingType = "Uniform Load" Then

                            ' Joint numbers run from the top elevation's index plus one up to the
                            ' bottom elevation's index, e.g. indices 3 and 7 load joints 4 to 7;
                            ' if the bottom index is below the top one, no joints are added.
                            Dim J_Tmp_Start As Integer = RisElems.FindIndex(.ElevTop) + 1
                            Dim J_Tmp_Fin As Integer = RisElems.FindIndex(.ElevBot) - 1 + 1
                            For J = J_Tmp_Start To J_Tmp_Fin
                                Dim JointNum_Str As String = J.ToString
                                ' The ID, description and value lists are filled in step, one
                                ' entry per joint, so their positions line up.
                                JtLoad_JointID.Add(JointNum_Str)

                                'Continuous FY -1e+006 method
                                Dim Uniform_Str As String = "** " & .Desc & " " & Unit_WtUni.SendStrToForm(Sign * .UniformLoad, Units, True)
                                JtLoad_JointDesc.Add(Uniform_Str)

                                'Save for joint
                                Dim Uniform_Str2 As String = Dead_Str & Unit_WtUni.SendStrToForm(Sign * .UniformLoad, Units, False)
                                JtLoad_JntDead_Str.Add(Uniform_Str2)
                            Next

                        End If

                    End With
                Next

                ' The arguments are the joint IDs, their load strings and their descriptions, and
                ' the returned list holds the lines printed below, one per item.
                Dim JtLoad_Joints_Desc As ArrayList = StaadPro_Consolidate(JtLoad_JointID, JtLoad_JntDead_Str, JtLoad_JointDesc, 1, True)

                RTB_Norm_Line(rtb, 0)
                For I As Integer = 0 To JtLoad_Joints_Desc.Count - 1
                    ' The description at the same position is written above the consolidated line
                    ' only when it is not blank.
                    If JtLoad_JointDesc.Item(I) <> "" Then
                        RTB_Norm_Line(rtb, 0, JtLoad_JointDesc.Item(I))
                    End If
                    RTB_Norm_Line(rtb, 0, JtLoad_Joints_Desc.Item(I))
                Next

                RTB_Norm_Line(rtb, 0)
                RTB_Norm_Line(rtb, 0, "** Joint Loads - Marine Grout Dead Load and Ballast weight.")
                RTB_Norm_Line(rtb, 0)

                'Organize and then add the Joint load masses
                Dim JtLoad2_Desc As New ArrayList
                Dim JtLoad2_Val As New ArrayList

                For i = 0 To RisMasses.Count - 1
                    Dim Masse As clsRisMembJointLoad = RisMasses(i)
                    With Masse

                        If .LoadingType = "Joint Load" Then
                            If .JtLoad <> 0 Then

                                ' Unlike the uniform-load range, this index is used as the joint
                                ' number without adding one.
                                Dim JointNum As Integer = RisElems.FindIndex(.Elev)

                                Dim Load_Str As String = "** " & .Desc & " " & Unit_Wt.SendStrToForm(Sign * .JtLoad, Units, True) & " " & JointNum.ToString

                                JtLoad2_Desc.Add(Load_Str)

                                Dim Dead_Dir_Str As String = ""
                                If Dead_Dir = "X" Then
                                    Dead_Dir_Str = "FX"
                                Else
                                    Dead_Dir_Str = "FM" & Dead_Dir & " "
                                End If

                                ' Joint number, axis prefix and value are joined directly, e.g.
                                ' joint 5 with Y gives "5FMY " followed by the formatted value.
                                Dim Joint_Str As String = JointNum.ToString & Dead_Dir_Str & Unit_Wt.SendStrToForm(Sign * .JtLoad, Units, False)

                                JtLoad2_Val.Add(Joint_Str)

                            End If
                        End If

                    End With
                Next
                ' Both lists grow together inside the same If, so each description line is written
                ' directly before its load line.
                For I As Integer = 0 To JtLoad2_Val.Count - 1
                    RTB_Norm_Line(rtb, 0, JtLoad2_Desc.Item(I))
                    RTB_Norm_Line(rtb, 0, JtLoad2_Val.Item(I))
                Next

                ' Only Y or YN adds the SELFWEIGHT command, and it is always written as -1 in Y,
                ' whatever Sign is.
                If (Dead_Dir = "Y" Or Dead_Dir = "YN") Then
                    '***SELF WEIGHT
                    RTB_Norm_Line(rtb, 0)
                    RTB_Norm_Line(rtb, 0, "SELFWEIGHT Y -1")
                End If

            Catch ex As Exception
                ' With error display off, the exception goes to the caller; otherwise it is logged
                ' to the export folder and auto-save is switched off, and any lines already
                ' written stay in rtb.
                If GlobalState.ShowErrors = False Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub
    End Class
End Module
End Namespace
