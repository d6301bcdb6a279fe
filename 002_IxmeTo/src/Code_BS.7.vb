' Builds the standard allowable-stress load combinations for the BS 4076 stress class and
' describes each choice in text. The text lines and the combinations are added to the same combo
' collection. Wind combinations are always created. Seismic combinations are created only when a
' seismic code is selected. Each group's stress factor depends on whether its loads are
' service-level (ASD) or ultimate. Clone copies the code name, the description and a cloned
' allowables object into a new instance.
Option Explicit On
Option Strict On
Imports VB = Microsoft.VisualBasic
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.Meca_Loading

Partial Public Module Code_BS
    Partial Public Class clsStress_BS4076

        ''' <summary>
        ''' Marks the collection as ASD and automatic, then appends wind and, if enabled, seismic
        ''' combinations plus explanatory text to Combos.Description.
        ''' </summary>
        Public Sub StdLoadCombinations(ByRef Combos As clsLoadCombo_Collection,
                                       ByVal IsGuyed As Boolean, ByVal IsHot As Boolean, ByVal Damp_Criteria As clsDamp_Criteria,
                                       ByVal Codes As clsCodes)
            ' blnFactor is set only for generic ASD wind codes, and it alone decides whether the
            ' disclaimer is appended at the end.
            Dim blnWindConversion As Boolean, blnFactor As Boolean = False
            Dim Factor As Double = 1.0
            Dim LoadFacs As New clsLoadFac_Collection

            Try

                Combos.ASD = True
                Combos.Automatic = True
                '-----------------------------------
                '(1)  Wind Loads
                '-----------------------------------
                blnWindConversion = True
                ' The reset is needed because Factor is reused later for the seismic group.
                Factor = 1.0 : blnFactor = False

                Combos.Description.Add("Wind Combinations:")

                'CHECK WIND CONVERSION TO SEE IF FACTOR IF APPLICABLE
                blnWindConversion = Codes.WindConversion(Nothing).ASD
                If blnWindConversion = False Then
                    ' Ultimate wind loads are scaled down. 2 / 3 passed through CSng becomes about
                    ' 0.6667, and this applies to both wind combinations.
                    Factor = 2 / 3 'Correction Factor for Consistency Since Wind is LRFD
                    Combos.Description.Add("  The wind criteria specified is based upon ultimate loads and the")
                    Combos.Description.Add("  BS 4076 code is based upon service loads (ASD), which is inconsistent.")
                    Combos.Description.Add("  Since ultimate loads are generally 1.5 times higher than service loads,")
                    Combos.Description.Add("  a stress factor of 1 / 1.5 = 0.67 is used.")
                ElseIf blnWindConversion = True Then
                    ' BS 6399 and BS CP 3 keep Factor = 1 and leave blnFactor False, so no
                    ' disclaimer is added for them.
                    If Codes.Wind = "Code_Wind_BS6399" Then
                        With Combos.Description
                            .Add("  The BS 6399 code is referenced in BS 4076, and so load factors of 1 are ")
                            .Add("  used since BS 4076 provides no specific load combinations.")
                        End With
                    ElseIf Codes.Wind = "Code_Wind_BSCP3" Then
                        With Combos.Description
                            .Add("  The BS CP 3 Ch V code is referenced in BS 4076, and so load factors of 1 are ")
                            .Add("  used since BS 4076 provides no specific load combinations.")
                        End With
                    Else
                        Combos.Description.Add("  The wind criteria specified is based upon service loads (ASD) and the")
                        Combos.Description.Add("  BS 4076 code is also based upon service loads, and so the load combinations")
                        Combos.Description.Add("  are set up based upon normal combinations with load factors of 1")
                        blnFactor = True 'Factors Used for Combinations
                    End If
                End If


                ' One factor set is built up step by step. Live load is added onto the D+W set to
                ' make D+L+W. Passing .Clone gives each combination its own copy, so the later
                ' AddLive does not change the factors already stored for D+W.
                With LoadFacs
                    .Clear()
                    .AddDead(1) : .AddWind(1)
                    Combos.AddGuyorSelf("D+W", True, True, CSng(Factor), .Clone, IsGuyed)

                    .AddLive(1)
                    Combos.AddGuyorSelf("D+L+W", True, True, CSng(Factor), .Clone, IsGuyed)
                End With

                '--------------------------------
                '(2)  Seismic Loads
                '--------------------------------
                If Codes.Seismic <> "Code_Seismic_None" Then
                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")
                    ' Only the exact string "ASD" keeps a factor of 1. Any other basis, including
                    ' an empty one, gets 2 / 3.
                    Select Case Codes.SeismicBasis
                        Case Is = "ASD"
                            Factor = 1.0
                            Combos.Description.Add("  The seismic loads are based upon ASD, and so load factors of 1 are used.")
                        Case Else
                            Factor = 2 / 3
                            With Combos.Description
                                .Add("  The seismic criteria specified is based upon ultimate loads and the")
                                .Add("  BS 4076 code is based upon service loads (ASD), which is inconsistent.")
                                .Add("  Since ultimate loads are generally 1.5 times higher than service loads,")
                                .Add("  a stress factor of 1 / 1.5 = 0.67 is used.")
                            End With

                    End Select
                    With LoadFacs
                        ' Clear drops the wind factors left over from the wind section, so the
                        ' seismic combinations contain only dead, seismic and live.
                        .Clear()
                        .AddDead(1) : .AddSeismic(1)
                        Combos.AddGuyorSelf("D+E", True, True, CSng(Factor), .Clone, IsGuyed)

                        .AddLive(1)
                        Combos.AddGuyorSelf("D+L+E", True, True, CSng(Factor), .Clone, IsGuyed)
                    End With

                End If

                'Code Disclaimer if Necessary
                If blnFactor = True Then Combos.AddDisclaimer()


            Catch ex As Exception : Throw ex
            End Try


        End Sub
        ''' <summary>
        ''' Allowables is cloned instead of shared, so changing the copy's allowables leaves this
        ''' instance unchanged.
        ''' </summary>
        Friend Function Clone() As clsStress_BS4076
            Dim Inst As New clsStress_BS4076
            With Inst
                .CodeName = CodeName
                .CodeDesc = CodeDesc
                .Allowables = Allowables.Clone()
            End With
            Clone = Inst
        End Function

    End Class

End Module
