' Builds a report table of actual stresses for a list of sections, and supplies wind helpers that
' turn the wind speed at height z into a gust speed, dynamic pressures and ovalling quantities.
' Actual_Stress_Table copies each record of the stress collection into parallel column lists,
' rescales them, and hands them to a table object with explanatory notes. The wind helpers all
' read the shared Wind object through its V and AirDens members. No call order is required between
' the table builder and the wind helpers.
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaOutput
Imports System.Math
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports IxmeTo.Code_CICIND10.clsForces_CICIND10
Imports IxmeTo.Code_CICIND10.prmDesign_CICIND10

Partial Public Module Code_CICIND10

#Region "INPUT"
#Region "Project Classes"

#Region "Stress"
    Partial Public Class clsStress_CICIND10
#Region "Seismic Related"


        Function Actual_Stress_Table(TOC_Entry As String, Title_Line1 As String, Title_Line2 As String,
                                 ActStress As clsActual_CICIND10_Collection,
                                 Units As String,
                                 ByRef TOC As clsTOC_Collection,
                                 LiftAnal As Boolean) As clsOutput_Collection

            Dim AllOutputs As New clsOutput_Collection

            Try

                Dim Bot_El As New ArrayList, Moment As New ArrayList, Vert As New ArrayList, Shear As New ArrayList
                Dim fn As New ArrayList, fb As New ArrayList, fo As New ArrayList
                Dim Alpha As New ArrayList, Lambda As New ArrayList, Sk As New ArrayList
                Dim Case1 As New ArrayList, Case2 As New ArrayList, Case3 As New ArrayList
                Dim WorstRatio As New ArrayList

                ' Each list gets one entry per record, in collection order, so index i in every
                ' column refers to the same section. An empty collection produces columns with no
                ' rows.
                For i As Integer = 0 To ActStress.Count - 1
                    With ActStress(i)
                        Bot_El.Add(.ElBot)
                        ' Forces and stresses are divided by 1000 for display. Moment is divided
                        ' by 12000, which is that same factor of 1000 times a further 12, so a
                        ' stored moment of 24000 shows as 2.
                        Shear.Add(.Shear / 1000)
                        Moment.Add(.Moment / 12000)
                        Vert.Add(.Vertical / 1000)
                        fn.Add(.fn / 1000)
                        fb.Add(.fb / 1000)
                        fo.Add(.fo / 1000)
                        Alpha.Add(.Alpha)
                        Lambda.Add(.Lambda)
                        Sk.Add(.Sk / 1000)
                        Case1.Add(.Case1)
                        Case2.Add(.Case2)
                        Case3.Add(.Case3)
                        WorstRatio.Add(.WorstRatio(Nothing))
                    End With
                Next

                '********** STRESS TABLE
                Dim Table As New clsTableData
                With Table

                    ' LiftAnal changes only the first column's header; the data and every other
                    ' column stay the same.
                    If LiftAnal = False Then
                        .Cols.AddCol("Bot El", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Bot_El, "ENGLISH", Units)
                    Else
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Bot_El, "ENGLISH", Units)
                    End If

                    .Cols.AddCol(" Moment ", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Moment, "ENGLISH", Units)
                    .Cols.AddCol("Vert", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Vert, "ENGLISH", Units)
                    .Cols.AddCol(" fn ", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fn, "ENGLISH", Units)
                    .Cols.AddCol(" fb ", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fb, "ENGLISH", Units)
                    .Cols.AddCol(" fo ", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fo, "ENGLISH", Units)
                    .Cols.AddCol("Alpha", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Alpha, "ENGLISH", Units)
                    .Cols.AddCol("Lambda", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Lambda, "ENGLISH", Units)
                    .Cols.AddCol(" Sk ", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Sk, "ENGLISH", Units)
                    .Cols.AddCol("Case1", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Case1, "ENGLISH", Units)
                    .Cols.AddCol("Case2", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Case2, "ENGLISH", Units)
                    .Cols.AddCol("Case3", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Case3, "ENGLISH", Units)

                    .Cols.AddCol("Max", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, WorstRatio, "METRIC", Units)

                    .SetAll(TOC_Entry, Title_Line1, Title_Line2,
                            4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                    ' The notes spell out how Alpha, Lambda and the three unity ratios in the
                    ' columns are formed, so readers can check the Case columns against the
                    ' permissible stress values.
                    .AddNote("fn = Normal Stress    fb = Bending Stress   fo = Ovalling Stress     fk = Fyld / SF")
                    .AddNote("Alpha  = (AlphaN*fn+AlphaB*fb)/(fn+fb)")
                    .AddNote("Lambda = [fy/(Alpha*Scr)]^0.5")
                    .AddNote("Case1  = Carrying Capacity Unity Ratio (fn+fb)/fk")
                    .AddNote("Case2  = Stability Unity Ratio:  (fn+fb)/(Sk/SF)")
                    .AddNote("Case3  = Biaxial Stress: ((fn+fb)^2+fo^2-((fn+fb)*fc)+3tau^2)^0.5  / fk  ")
                    .AddNote("These parameters can be found in the Permissible Stress section: AlphaA, AlphaB, fk, Scr")
                End With

                AllOutputs.AddTable(Table, Nothing)
                AllOutputs.AddBlank()

                Return AllOutputs

            Catch ex As Exception
                ' Any failure while building the table is passed on to the caller, and no partial
                ' output collection is returned.
                Throw ex
            End Try
        End Function
#End Region

#Region "Wind Related"

        ''' <summary>
        ''' Gust speed is taken as 1.4 times the wind speed at height z, so V(z) = 30 gives 42.
        ''' </summary>
        Function Oval_V5sec(ByVal z As Double) As Double
            Dim a As Double
            a = 1.4 * Wind.V(z) 'Wind Speed at 5 sec ave
            Return a
        End Function

        ''' <summary>
        ''' This is dynamic pressure at the 1.4 gust speed. Since (1.4V)² = 1.96V², it is always
        ''' 1.96 times Oval_Po. With AirDens 1.2 and V 30, Oval_Po gives 540 and this gives 1058.4.
        ''' </summary>
        Private Function Oval_Po5(ByVal z As Double) As Double
            Dim V As Double = Wind.V(z)
            Return 0.5 * Wind.AirDens * (1.4 * V) ^ 2
        End Function

        ''' <summary>
        ''' This is the dynamic pressure 0.5·ρ·V² at the un-factored speed, and it is the pressure
        ''' Oval_Ir uses.
        ''' </summary>
        Private Function Oval_Po(ByVal z As Double) As Double
            Dim V As Double = Wind.V(z)
            Return 0.5 * Wind.AirDens * (V) ^ 2
        End Function

        ''' <summary>
        ''' Length = 0.56·OD·√(OD/Thk), so OD 100 with Thk 1 gives 0.56·100·10 = 560. A thinner wall
        ''' gives a longer length.
        ''' </summary>
        Function Oval_Static_Lmax(ByVal OD As Double, ByVal Thk As Double) As Double
            Return OD * 0.56 * (OD / Thk) ^ 0.5
        End Function

        Function Oval_Ir(ByVal z As Double, ByVal OD As Double, ByVal br As Double, ByVal E As Double, ByVal t As Double) As Double

            Dim Po As Double = Oval_Po(z)
            ' The result scales with Po and inversely with E·t. With br = 0 it grows with OD to
            ' the fifth power, so doubling OD multiplies it by 32. Each unit of br adds 6 units to
            ' the (OD + 6·br) factor.
            Dim OR_ As Double = 0.06 * Po * OD ^ 4 * (OD + 6 * br) / (E * t)
            Return OR_

        End Function

#End Region

    End Class
#End Region

#End Region
#End Region
End Module
