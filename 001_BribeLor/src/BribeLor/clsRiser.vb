Imports System.Math

Namespace BribeLor
Partial Public Module Riser
    Partial Public Class clsRiser
        Implements ICloneable

<System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> 
        Public Sub Breech_Removal(ByRef Incl As ArrayList, ByVal Wid As Double, ByVal Orien As Double, ByVal StackOD As Double)
                'removes inclusion arary elements where breech is located
                'orien=0deg from x-axis (horizontal)
                'StackOD= OD at that elevation corroded
                'so create angle from cl of wid
                'angle=asin[(.5*wid)/(.5*stackOD)]
            Dim Del As Double
            Dim A1, B1, A2, B2 As Double
            Dim Orien1 As Double
            Dim Orien2 As Double
            Try
                ' Half-angle in radians subtended by half the opening width at this diameter, e.g.
                ' Wid 24 on StackOD 48 gives Asin(0.5), which is 30 deg. Asin yields NaN when Wid
                ' exceeds StackOD.
                Del = Asin((0.5 * Wid) / (0.5 * StackOD))
                Orien1 = Del * 180 / PI             'angle from inclusion array element/breech edge to orientation or Centerline
                Orien2 = Orien - Orien1             'angle from inclusion array element/breech edge to orientation or Centerline
                    '
                    'Case 1   Breech (blue) fully included
                Dim Orien3 As Double
                Orien3 = Orien + Orien1             'angle from inclusion array element/breech edge to orientation or Centerline
                    '
                If Orien2 >= 0 And Orien3 <= 360 Then
                    A1 = Orien2
                    B1 = Orien3
                    A2 = 0
                    B2 = 0
                ElseIf Orien2 <= 0 And Orien3 <= 360 Then
                    A1 = 360 + (Orien2)
                    B1 = 360
                    A2 = 0
                    B2 = Orien3
                ElseIf Orien2 >= 0 And Orien3 >= 360 Then
                    A1 = Orien2
                    B1 = 360
                    A2 = 0
                    B2 = Orien3 - 360
                End If

                Dim ArrLen As Integer, Ang As Double, LowCount, UpCount As Integer
                ArrLen = Incl.Count
                ' One array element per Ang degrees, so 360 elements give 1 deg each. An empty
                ' list gives an infinite step, both counts round to 0, and no element is touched.
                Ang = 360 / ArrLen     'Constant  angle in degrees between arraylist elements
                ' Math.Round rounds half to even, so an edge at 60.5 deg maps to element 60, not
                ' 61. With Orien 90 and the 30 deg half-angle, elements 60..119 are cleared.
                LowCount = Round(A1 / Ang, 0)
                UpCount = Round(B1 / Ang, 0)

                Dim kk As Integer
                Dim J As Integer
                ' UpCount is exclusive, so an arc ending at 360 clears up to element 359.
                For kk = LowCount To UpCount - 1
                        'Find element of array to remove
                    If kk < 0 Then             'wrap around
                        J = Incl.Count() + kk
                    ElseIf kk > Incl.Count - 1 Then
                        J = kk - Incl.Count
                    Else
                        J = kk
                    End If
                        'Element of array is J
                    Incl(J) = False        'Changes  true values to flase in array
                        '
                Next kk
                    'Check if angle3<angle2 in which case there is two breeches at this elevation
                If Not A2 = B2 Then             'If not secondary breech add to To_Remove array
                    LowCount = Round(A2 / Ang, 0)
                    UpCount = Round(B2 / Ang, 0)
                    Dim ii, Jj As Integer
                    For ii = LowCount To UpCount - 1
                            'Find element of array to remove
                        If ii < 0 Then             'wrap around
                            Jj = Incl.Count() + ii
                        ElseIf ii > Incl.Count - 1 Then
                            Jj = ii - Incl.Count
                        Else
                            Jj = ii
                        End If
                            'Element of array is J
                        Incl(Jj) = False        'Changes truev alues to flase in array
                    Next ii
                End If

            Catch ex As Exception
                If AppState.GlobalState.ShowErrors = True Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else : Throw ex
                End If
            End Try
        End Sub 'Breech_Removal
<System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> 
        Public Function Shell_Composite_Elev(ByVal Elev As Double, ByRef Composite_Corroded As MecaLibrary.Module_Rectangle.clsRectangle_Collection, ByRef Composite_Uncorroded As MecaLibrary.Module_Rectangle.clsRectangle_Collection) As Boolean
                ' Inclusion holds one Boolean per degree. True means the shell plate is still
                ' present at that angle.
                Const NCnt = 360    'number of divisions in inclusionarray (1 deg), needed for breeches and nozzles and supports
                Dim lpConditionExceeded As Boolean

                Try
                Dim Inclusion As ArrayList = MecaLibrary.MecaFunctions.Arraylist_Create(True, NCnt) 'This is a general variable, array of circumferential restraints
                lpConditionExceeded = False                                                              'Flag that checks for no templte, breech, support
                ' Converted from feet to inches, so breech widths are also multiplied by 12 before
                ' use.
                Dim Dia As Double = Diameters.FindDia(Elev, Thickness, False) * 12                       'corroded Dia in inches
                ' Corroded thickness feeds the corroded cylinder, and full thickness feeds the
                ' uncorroded one.
                Dim CorThk As Double = Thickness.FindThk(Elev) - Corrosion.FindCor(Elev)                 'corroded thk in inches
                Dim Thk As Double = Thickness.FindThk(Elev)

                    'Find if supports exist at this elevation
                    'first check templates

                    'Next Check Breeches
                    ''Second check breaches
                    '111 
                If Not Breech Is Nothing Then
                    For Each brch As IxmeTo.Module_Breech.clsBreech In Breech
                        If brch.Elev_In_Breech(Elev) Then         'line 1159
                            If brch.Wid > 0 Then                      'line 1161
                                ' Set only when the breech has a positive width. A zero-width
                                ' breech leaves the shell whole.
                                lpConditionExceeded = True             'Flag showing metal is already removed
                                    'line 1185
                                Call Breech_Removal(Inclusion, brch.Wid * 12, brch.Orien, Dia)  'line 1186
                                    'each breech byt half plate width. 
                                    'use minimum cl-to-cl plate width rather that half the width for average unity check of plate elements
                                    'line 1187
                                If brch.Area > 0 Then Composite_Corroded.Add_Breech_Stiff(brch.Wid * 12, brch.Area, brch.Orien, Dia) 'line 1188
                                    'ave-unity check of elements eg corroded plates.
                                If brch.Area > 0 Then
                                    Dim ThkEq As Double
                                    ThkEq = brch.Area ^ 0.5                                               'line 1192
                                        'line 1193
                                End If
                                ' A second breech sits directly opposite. Orien + 180 can pass 360
                                ' here.
                                If brch.Qty = 2 Then
                                    Call Breech_Removal(Inclusion, brch.Wid * 12, brch.Orien + 180, Dia)
                                    If brch.Area > 0 Then Composite_Corroded.Add_Breech_Stiff(brch.Wid * 12, brch.Area, brch.Orien + 180, Dia)
                                End If
                            End If
                        End If
                    Next brch
                End If
                    '


                    ' Third check nozzles
                    'Nozzle Repad decreases corroded metal AREA, not WIDTH, for LAP.
                    'Thickness is eqta thickness.
                    'Width is corroded cl-to-cl AND includes the ring.
                    '
                If Not NozRound Is Nothing Then
                    For Each nozzle As IxmeTo.Module_Nozzle.clsNozzle In NozRound
                        If nozzle.Elev_In_Noz(Elev) Then            'line 1159
                            lpConditionExceeded = True             'line 1165  Flag showing metal is already removed
                                'line 1185
                            Call Breech_Removal(Inclusion, nozzle.Eff_Width(Elev), nozzle.Orientation, Dia)  'line 1186
                                'each nozzle by full plate width. 
                                'use minimum cl-to-cl plate width rather that half the width for average unity check of plate elements
                            If nozzle.Repad_Thk > 0 And nozzle.Repad_Width > 0 Then
                                Dim RepadWidEq As Double = nozzle.Eff_Width_Repad(Elev)
                                Dim NozEqWid As Double = nozzle.Eff_Width(Elev)
                                Composite_Corroded.Add_Repad(NozEqWid, RepadWidEq, nozzle.Repad_Thk, nozzle.Orientation, Dia)
                                Composite_Uncorroded.Add_Repad(NozEqWid, RepadWidEq, nozzle.Repad_Thk, nozzle.Orientation, Dia)
                            End If
                        End If
                    Next nozzle
                End If

                    ' Fourth check stiffeners
                If Not VerStiffs Is Nothing Then
                    For Each stiff As IxmeTo.VerStiff_Module.clsVerStiff In VerStiffs
                        If stiff.Elev_In_VerStiff(Elev) Then
                            ' Stiffeners set the flag but clear no arc of Inclusion. Only the
                            ' corroded collection gets them, at the negated orientation.
                            lpConditionExceeded = True              'Flag showing metal is already removed since 0<Orien<360
                                                                    'No active inclusion array arc section as with nozzles.
                            Composite_Corroded.Add_VerStiff(stiff.Depth, stiff.Thk, -stiff.Orientation, stiff.Qty, Dia)
                        End If
                    Next stiff
                End If

                    ' Fourth check baseplate stiff 'line 1270 depth,thk,qty
                Dim BP As MecaLibrary.Baseplate_Module.clsBaseplate = Baseplate
                If Not BP Is Nothing Then
                    Dim BPEl As Double = RisSupports.FindBaseplateEl  'Define ZeroEl of templates in Riser Template Edit  where this is the last template
                    ' BP.Hg is divided by 12 to compare with Elev. The base elevation itself is
                    ' included only when both are zero.
                    If (Elev > BPEl And Elev <= BPEl + (BP.Hg / 12)) Or (Elev = BPEl And Elev = 0) Then      'must also check against top of highest nozzle in or below
                        lpConditionExceeded = True
                        ' Type strings must match exactly. Any other type adds nothing but still
                        ' sets the flag, so a plain cylinder is built.
                        Select Case BP.Type
                            Case "Pedestal"
                                ' One gusset per bolt is modelled as a vertical stiffener, and any
                                ' other count uses the two-gusset shape.
                                If BP.Num_Gusset = 1 Then
                                    Composite_Corroded.Add_VerStiff((BP.OD - Dia) * 0.5, BP.Tg, 0, BP.NBolt, Dia)
                                    Composite_Uncorroded.Add_VerStiff((BP.OD - Dia) * 0.5, BP.Tg, 0, BP.NBolt, Dia)
                                Else
                                    Composite_Corroded.Add_BP_2Gus((BP.OD - Dia) * 0.5, BP.Tg, BP.Wg, 0, BP.NBolt, Dia)
                                    Composite_Uncorroded.Add_BP_2Gus((BP.OD - Dia) * 0.5, BP.Tg, BP.Wg, 0, BP.NBolt, Dia)
                                End If
                            Case "Annulus"
                                    'Use equal L in first bottom quadrant to represent annulus std gussets
                                    'Area L1=Tcylinderfu*0.6*Length of gusset assuming that Fy=cylinder yield 
                                    'Length of gusset=0.5*(BPOD-Dia) - (Tstiff/math.sin(45)) or for var depth gus
                                Dim Length As Double = MecaLibrary.MecaFunctions.InterpolateFunc(CSng(0.5 * (BP.OD - Dia)), 1, CSng(BPEl), CSng(Elev), CSng(BPEl + (BP.Tb / 12) + (BP.Hg / 12)))
                                If BP.Num_Gusset = 1 Then
                                    Composite_Corroded.Add_VerStiff(Length, BP.Tg, 0, BP.NBolt, Dia)
                                    Composite_Uncorroded.Add_VerStiff(Length, BP.Tg, 0, BP.NBolt, Dia)
                                Else
                                    Composite_Corroded.Add_BP_2Gus(Length, BP.Tg, BP.Wg, 0, BP.NBolt, Dia)
                                    Composite_Uncorroded.Add_BP_2Gus(Length, BP.Tg, BP.Wg, 0, BP.NBolt, Dia)
                                End If
                            Case "Verticle"
                                Composite_Corroded.Add_BP_2Gus((BP.OD - Dia) * 0.5, BP.Tg, BP.Wg, 0, BP.NBolt, Dia)
                                Composite_Uncorroded.Add_BP_2Gus((BP.OD - Dia) * 0.5, BP.Tg, BP.Wg, 0, BP.NBolt, Dia)
                        End Select
                    End If
                End If

                    'If condition flags exist then create Composite_Corroded sections array (L section will always be the first element of sections collection to remove again later when computing stress at an existing Composite_Corroded section.  A separate array list of Rect sections is necessary to compute purely rectangles thinnest/widest stresses, and from that cylinderical shells, template supports, nozzles, etc.
                    'line 1295
                If lpConditionExceeded Then     'This flag is triggered by breeches, nozzles, template supports, pad
                    ' Runs only after every opening has cleared its arc, because the cylinder is
                    ' built only from the degrees still True in Inclusion.
                    Composite_Corroded.Create_Cylinder(Dia, CorThk, Inclusion) 'Composite_Corroded created here to check for removal and modification for openings and to determine stress near openings.
                    Composite_Uncorroded.Create_Cylinder(Dia, Thk, Inclusion)
                End If
                    '
                Shell_Composite_Elev = lpConditionExceeded
            Catch ex As Exception
                If AppState.GlobalState.ShowErrors = True Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                    Exit Function
                Else : Throw ex
                End If
            End Try

        End Function 'Shell_Composite_Elev

<System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> 
        Public Sub Setup_RisElems_SectProps()
            'Element for shell widest acting section at corroded and uncorroded elevation
            'Create sect prop for plate/repad elem at corroded and uncorroded elevation
            'Orientation to be from x-axis =0 deg counter-clockwise +0->360deg
            'If element has an opening, then widest acting section =Shell widest rect minus opening and ring plate
            '
            Dim ComPosite_Corroded As MecaLibrary.Module_Rectangle.clsRectangle_Collection
            Dim ComPosite_Uncorroded As MecaLibrary.Module_Rectangle.clsRectangle_Collection
            Dim Elev As Double
            Try

                For Each risElem As MecaLibrary.Riser_Elements.clsRisElem In RisElems
                    Elev = risElem.Elev
                    ' New collections for each element, so no two elements share a section.
                    ComPosite_Corroded = New MecaLibrary.Module_Rectangle.clsRectangle_Collection
                    ComPosite_Uncorroded = New MecaLibrary.Module_Rectangle.clsRectangle_Collection

                    ' A False result replaces both collections with empty ones, dropping anything
                    ' partly added before an error.
                    Dim UseComposite As Boolean = Shell_Composite_Elev(Elev, ComPosite_Corroded, ComPosite_Uncorroded)
                    risElem.Use_Composite = UseComposite
                    If UseComposite Then
                        risElem.Composite_Corroded = ComPosite_Corroded
                        risElem.Composite_Uncorroded = ComPosite_Uncorroded
                    Else
                        risElem.Composite_Corroded = New MecaLibrary.Module_Rectangle.clsRectangle_Collection
                        risElem.Composite_Uncorroded = New MecaLibrary.Module_Rectangle.clsRectangle_Collection
                    End If
                Next risElem
            Catch ex As Exception
                If AppState.GlobalState.ShowErrors = True Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                    ' Elements after the failing one keep their previous composite settings.
                    Exit Sub
                Else : Throw ex
                End If
            End Try
        End Sub
       
<System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> 
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Shallow copy, so collections such as RisElems and Breech stay shared with the
            ' original.
            Return Me.MemberwiseClone
        End Function

    End Class
End Module
End Namespace
