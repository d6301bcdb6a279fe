' Builds a plain-text structural analysis deck from the riser's element list and saves it beside
' the main output file with a .std extension. StaadPro collects every line in an off-screen
' RichTextBox in a fixed order: unit and header lines, a node table made with clsTableData,
' consolidated material property lines, member constants and load blocks. Node and material data
' come from RisElems, and values are formatted in the current Units through the Meca unit objects.
' Errors are either rethrown or logged, depending on GlobalState.ShowErrors.
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaTables
Imports stdole
Imports MecaLibrary.MecaThermal
Imports MecaLibrary.MecaShapes
Imports MecaLibrary.MecaMath
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaConstants
Imports System.Math
Imports System.Reflection
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.SteelShapes
Imports MecaLibrary.ConstVariables
Imports MecaLibrary.MecaErrors
Imports System.Windows.Forms
Imports MecaLibrary.MecaLoads
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Special_Excitations
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Module Riser
    Partial Public Class clsRiser
        Implements ICloneable

        Public Sub StaadPro()
            Try
                ' The RichTextBox serves only as a text buffer and is never shown, so the order of
                ' the RTB_Norm_Line calls below is the order of lines in the saved file.
                Dim Out As New RichTextBox
                Dim TOC As New clsTOC_Collection
                ' Drops the last four characters of OutputPath and appends .std, so "Job1.rtf"
                ' becomes "Job1.std"; a path shorter than four characters makes Left$ throw, which
                ' lands in the Catch below.
                Dim FileName As String = Left$(GlobalState.OutputPath, GlobalState.OutputPath.Length - 4) & ".std"
                Dim FNum As Integer = FreeFile()
                RTB_Norm_Line(Out, 0, "1")
                RTB_Norm_Line(Out, 0, "3     ")

                ' The header unit line follows the model's unit system: US models get FEET INCH,
                ' and any other value of Units gets METER KN.
                If Units = MecaUS Then
                    RTB_Norm_Line(Out, 0, "FEET INCH")
                Else
                    RTB_Norm_Line(Out, 0, "METER KN")
                End If

                RTB_Norm_Line(Out, 0, "2")
                RTB_Norm_Line(Out, 0, "STAAD SPACE")

                'Coordinates
                Dim Node_Numbers As New ArrayList
                Dim Node_X As New ArrayList
                Dim Node_Y As New ArrayList
                Dim Node_Z As New ArrayList

                ' One node per riser element, numbered from 1 in list order and placed on a
                ' vertical line with X and Z at zero and Y at the element elevation; elements at
                ' elevations 0, 10 and 25 give nodes 1, 2 and 3 at Y = 0, 10 and 25.
                For J As Integer = 0 To RisElems.Count - 1
                    Dim RisElem As clsRisElem = RisElems.Item(J)
                    With RisElem
                        Node_Numbers.Add(J + 1)
                        Node_X.Add(0)
                        Node_Y.Add(.Elev)
                        Node_Z.Add(0)
                    End With
                Next

                Dim Table As New clsTableData

                With Table
                    .Cols.AddCol("Node", "", Unit_Integer, HorizontalAlignment.Left, HorizontalAlignment.Center, Node_Numbers, MecaUS, Units)
                    .Cols.AddCol("X", "", Unit_Len_Big, HorizontalAlignment.Left, HorizontalAlignment.Center, Node_X, MecaUS, Units)
                    .Cols.AddCol("Y", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Node_Y, MecaUS, Units)
                    .Cols.AddCol("Z", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Node_Z, MecaUS, Units)
                    .SetAll("Node Table", "", "", 4, 85, Font_Normal, Font_Normal, False, False, False, False, True, HorizontalAlignment.Left, False)
                End With

                ' The rendered node table is appended directly after the header lines.
                RTBAppend(Out, Table.Table_Create(TOC))

                ' The fourth field is RisElems.Count - 1, the number of gaps between consecutive
                ' nodes, so 5 elements give StrInt(4); an empty list gives StrInt(-1).
                Dim Line1 As String = StrInt(1) & " " & StrInt(1) & " " & StrInt(2) & " " & StrInt(RisElems.Count - 1) & " " & StrInt(1) & " " & StrInt(1)
                RTB_Norm_Line(Out, 0, "2")
                RTB_Norm_Line(Out, 0, "2     2     1")
                RTB_Norm_Line(Out, 0, "0.224809 0.224809 0.000000")
                RTB_Norm_Line(Out, 0, Line1)

                '----- Material database -----
                Dim Material_Names As New ArrayList
                Dim Materials As New ArrayList
                Dim Material_E As New ArrayList
                Dim Material_SigY As New ArrayList
                Dim Material_Dens As New ArrayList
                Dim Material_Alpha As New ArrayList
                Dim Material_Temp As New ArrayList

                ' Stops at Count - 2, giving one material entry per pair of consecutive nodes
                ' (Count - 1 entries, the same as the member count in Line1); entry J+1 takes its
                ' section and properties from the first element J of its pair.
                For J As Integer = 0 To RisElems.Count - 2
                    Dim RisElem As clsRisElem = RisElems.Item(J)
                    With RisElem
                        Dim Mat As String
                        ' OD and ID(True) are multiplied by 12 before Unit_Len formats them into
                        ' the section description.
                        Mat = "Pipe " & Unit_Len.SendStrToForm(.OD * 12, Units, False) & "OD " & Unit_Len.SendStrToForm(.ID(True) * 12, Units, False)
                        Materials.Add(Mat)
                        Material_Names.Add(J + 1)

                        Dim E As String
                        E = "MOD " & Unit_Stress.SendStrToForm(.EH, Units, False) & " ALL"
                        Material_E.Add(E)

                        Dim SigY As String
                        SigY = "YD " & Unit_Stress.SendStrToForm(.FyH, Units, False) & " ALL"
                        Material_SigY.Add(SigY)

                        Dim Dens As String
                        Dens = "DEN " & Unit_Density.SendStrToForm(.Dens, Units, False) & " ALL"
                        Material_Dens.Add(Dens)

                        Dim Alpha As String
                        ' The expansion coefficient is one fixed value for every member and is not
                        ' read from the element.
                        Alpha = "ALPHA 6.5e-006"
                        Material_Alpha.Add(Alpha)
                    End With
                Next

                RTB_Norm_Line(Out, 0, "2")
                If Units = MecaUS Then
                    RTB_Norm_Line(Out, 0, "DEFINE MATERIAL START")
                Else
                    RTB_Norm_Line(Out, 0, "DEFINE MATERIAL START")
                End If
                RTB_Norm_Line(Out, 0, "ISOTROPIC MATERIAL1")

                ' Each property list is parallel to Material_Names by index, so entry K belongs to
                ' member Material_Names(K); StaadPro_Consolidate receives both lists, and the
                ' lines it returns are written verbatim in that order.
                Dim Material_E_Cons As ArrayList = StaadPro_Consolidate(Material_Names, Material_E)
                For J As Integer = 0 To Material_E_Cons.Count - 1
                    RTB_Norm_Line(Out, 0, CStr(Material_E_Cons(J)))
                Next

                Dim Material_Alpha_Cons As ArrayList = StaadPro_Consolidate(Material_Names, Material_Alpha)
                For J As Integer = 0 To Material_Alpha_Cons.Count - 1
                    RTB_Norm_Line(Out, 0, CStr(Material_Alpha_Cons(J)))
                Next

                ' This unit switch sits between the expansion and density lines, so the density
                ' values follow whatever unit lines StaadPro_Units_PoundFeet writes.
                StaadPro_Units_PoundFeet(Out, Units)

                Dim Material_Dens_Cons As ArrayList = StaadPro_Consolidate(Material_Names, Material_Dens)
                For J As Integer = 0 To Material_Dens_Cons.Count - 1
                    RTB_Norm_Line(Out, 0, CStr(Material_Dens_Cons(J)))
                Next

                RTB_Norm_Line(Out, 0, "2")
                StaadPro_Units_PoundInch(Out, Units)
                RTB_Norm_Line(Out, 0, "2")
                RTB_Norm_Line(Out, 0, "ISOTROPIC MATERIAL2")
                RTB_Norm_Line(Out, 0, "END DEFINE MATERIAL")

                '----- Member constants -----
                Dim Const_Material As ArrayList = StaadPro_Consolidate(Material_Names, Materials, Nothing, 1, True)
                For J As Integer = 0 To Const_Material.Count - 1
                    RTB_Norm_Line(Out, 0, CStr(Const_Material(J)))
                Next

                RTB_Norm_Line(Out, 0, "2")
                RTB_Norm_Line(Out, 0, "SELFWEIGHT Y -1")
                ' This count uses the full element count, which is the node count, not the member
                ' count written in Line1.
                RTB_Norm_Line(Out, 0, StrInt(RisElems.Count) & " count 2")

                ' Two dead-load blocks, numbered 1 and 2, are written before the LOAD 1 D and LOAD
                ' 2 V headers.
                StaadPro_DeadLoad(Out, 1, "Dead Load", "X", 1, False)
                StaadPro_DeadLoad(Out, 2, "Vacuum", "Y", -1, False)

                RTB_Norm_Line(Out, 0, "2")
                RTB_Norm_Line(Out, 0, "LOAD 1 D")
                RTB_Norm_Line(Out, 0, "2")

                RTB_Norm_Line(Out, 0, "LOAD 2 V")
                StaadPro_Units_PoundInch(Out, Units)

                ' Yield strengths are consolidated like the other properties but written last,
                ' after a pound-inch unit switch and before the closing "1" line.
                Dim Material_SigY_Cons As ArrayList = StaadPro_Consolidate(Material_Names, Material_SigY)
                For J As Integer = 0 To Material_SigY_Cons.Count - 1
                    RTB_Norm_Line(Out, 0, CStr(Material_SigY_Cons(J)))
                Next
                RTB_Norm_Line(Out, 0, "1")

                ' Applies zero indent to the whole text and then restores the saved selection, so
                ' the indent change leaves the caret and selection as they were.
                With Out
                    Dim SelStart As Integer = .SelectionStart
                    Dim SelLength As Integer = .SelectionLength
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .SelectionIndent = 0
                    .SelectionStart = SelStart
                    .SelectionLength = SelLength
                End With

                ' PlainText saving writes only the characters, without rich-text formatting, and
                ' replaces any existing file with the same name.
                Out.SaveFile(FileName, RichTextBoxStreamType.PlainText)

            Catch ex As Exception
                ' With ShowErrors False the exception goes back to the caller; otherwise its
                ' message is logged to ExportFolder, IsAutoSave is switched off, and the method
                ' returns normally.
                If GlobalState.ShowErrors = False Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try
        End Sub


    End Class

End Module
End Namespace
