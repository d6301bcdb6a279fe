Imports MecaLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Riser_Elements

Namespace BribeLor
Partial Public Module Riser

    Partial Public Class clsRiser

        ''' <summary>Put before the text of drawn labels (guy orientations, elevation marks).</summary>
        Private Const site As String = " "
        ''' <summary>Format of a guy orientation, in degrees, on the drawing.</summary>
        Private Const Guy_Format As String = "0.0"

        ''' <summary>
        ''' Rows of the weight summary. Str_NoTOC2 is the TOC entry of the shell ring table: blank,
        ''' so the table gets none.
        ''' </summary>
        Private Const Str_NoTOC2 As String = ""
        Private Const Str_NoTOC3 As String = "Vertical Stiffeners"
        Private Const Str_NoTOC4 As String = "Stiffening Rings"
        Private Const Str_NoTOC5 As String = "Ladders"
        Private Const Str_NoTOC6 As String = "Platforms"
        Private Const Str_NoTOC7 As String = "Piping"
        Private Const Str_FlareTitle As String = "Flare"
        Private Const BP_Title As String = "Baseplate"
        Private Const str_Flanges As String = "Structural Flanges"
        Private Const str_UniUnits As String = "Uniform Units"
        Private Const str_ConcUnits As String = "Concentrated Units"
        Private Const str_ExtLoads As String = "External Loads from User Def Rxns"
        Private Const str_PlatLLive_DeadLoad As String = "Platform live load"
        ''' <summary>ModeType of a damper that is not in use (Module_Damping skips it too).</summary>
        Private Const str_Platform_Sing As String = "No"

        ''' <summary>
        ''' Sets Stack_Ht to the top of the diameter table, its highest elevation, so that the
        ''' height and the geometry agree. Without diameters the height stays as it is.
        ''' </summary>
        Private Sub Synchronize_Stack_Ht()
            Dim Top As Double = 0
            For Each D As Riser_Diameters.clsDiameter In Diameters
                If D.Elevation > Top Then Top = D.Elevation
            Next
            If Top > 0 Then Stack_Ht = Top
        End Sub

        ''' <summary>
        ''' Sets the buckling length (Leff, ft) of each riser element from the supports that hold
        ''' it: the base and the guy levels, or the two lift points when Lifting. An element
        ''' between two supports gets their distance; one beyond the last support (a cantilever)
        ''' gets twice the length of the overhang.
        ''' </summary>
        Public Sub CalcRisEffLen(ByVal Lifting As Boolean, ByVal Codes As IxmeTo.Module_Codes.clsCodes)
            Dim Supports As New List(Of Double)
            If Lifting Then
                Supports.Add(Lift.LiftLwr)
                Supports.Add(Lift.LiftUpr)
            Else
                Supports.Add(0)
                For Each G As Module_Guys.clsGuySet In Guys.GuySets
                    Supports.Add(G.Elev)
                Next
            End If
            Dim Top As Double = RisElems.StackHt
            For Each E As clsRisElem In RisElems
                Dim Mid As Double = E.Elev - RisElems.RisLen(E) / 2
                Dim Below = Supports.Where(Function(S) S <= Mid), Above = Supports.Where(Function(S) S > Mid)
                If Below.Any And Above.Any Then
                    E.Leff = Above.Min - Below.Max
                ElseIf Below.Any Then
                    E.Leff = 2 * (Top - Below.Max)
                Else
                    E.Leff = 2 * Above.Min
                End If
            Next
        End Sub

        ''' <summary>
        ''' The shell as entered: at every elevation where the diameter, thickness or corrosion
        ''' changes, the three values that hold there.
        ''' </summary>
        Public Function Output_DiaThkCor(ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Out As New clsOutput_Collection
            Dim El As New ArrayList
            MecaFunctions.Arraylist_Add_Unique_AL(El, Diameters.Arraylist_Elev)
            MecaFunctions.Arraylist_Add_Unique_AL(El, Thickness.Arraylist_Elev)
            MecaFunctions.Arraylist_Add_Unique_AL(El, Corrosion.Arraylist_Elev)
            El.Sort()
            El.Reverse()
            Dim Dia As New ArrayList, Thk As New ArrayList, Cor As New ArrayList
            For Each E As Double In El
                Dia.Add(Diameters.FindDia(E))
                Thk.Add(Thickness.FindThk(E))
                Cor.Add(Corrosion.FindCor(E))
            Next
            Dim Table_Data As New MecaTables.clsTableData
            With Table_Data
                .Cols.AddCol("Elevation", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El, MecaUS, Units)
                .Cols.AddCol("Diameter", Diameters.Dia_Type, Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Dia, MecaUS, Units)
                .Cols.AddCol("Thickness", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Thk, MecaUS, Units)
                .Cols.AddCol("Corrosion", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Cor, MecaUS, Units)
                .SetAll("Shell Geometry", "Diameter, Thickness and Corrosion")
            End With
            Out.AddTable(Table_Data, TOC)
            Return Out
        End Function

    End Class

    Partial Public Class clsRiser_Collection

        ''' <summary>Words of the lift analysis progress messages.</summary>
        Private Const Cmd_Lift As String = "Lift analysis"
        Private Const Cmd_AngleIs As String = "Angle "
        Private Const Cmd_Degrees As String = " deg"
        Private Const Cmd_RisWeights As String = "Riser Weights"
        Private Const Cmd_FEAModel As String = "FEA model"
        Private Const Cmd_LoadCases As String = "Load cases"
        Private Const Cmd_Config As String = "Config "
        Private Const Cmd_LoadCombos As String = "Load combinations"
        Private Const Cmd_Riser As String = "Riser"
        Private Const Cmd_Deflection As String = "deflection"
        Private Const Cmd_Reactions As String = "Reactions"
        Private Const Cmd_StrucFlanges As String = "Structural flanges"
        Private Const Cmd_Analysis As String = "analysis"
        Private Const Cmd_AllDone As String = "analysis done"
        Private Const Cmd_MinThk As String = "Minimum thickness pass"

        ''' <summary>
        ''' Long descriptions of the secondary load combinations (dead, wind with ice, guys only,
        ''' live, refractory and custom), whose reactions count only as the change from the
        ''' pre-stressed state.
        ''' </summary>
        Public Const CONST_LoadDesc_COMBO_sec_DL As String = "Secondary: Dead Load"
        Public Const CONST_LoadDesc_COMBO_sec_Wi_Ice As String = "Secondary: Wind with Ice"
        Public Const CONST_LoadDesc_COMBO_sec_GO As String = "Secondary: Guys Only"
        Public Const CONST_LoadDesc_COMBO_sec_LL As String = "Secondary: Live Load"
        Public Const CONST_LoadDesc_COMBO_sec_REF As String = "Secondary: Refractory"
        Public Const CONST_LoadDesc_COMBO_Sec_Cust As String = "Secondary: Custom"

        ''' <summary>Cuts Text into pieces of at most Length characters, in order.</summary>
        Private Function Split_Into_Arraylist(ByVal Text As String, ByVal Length As Integer) As ArrayList
            Dim Lines As New ArrayList
            For i As Integer = 0 To Len(Text) - 1 Step Length
                Lines.Add(Mid(Text, i + 1, Length))
            Next
            Return Lines
        End Function

    End Class

End Module
End Namespace
