' Computes the maximum allowed tip deflection for static and vortex loading, each chosen by a
' criterion string with a height divisor and a diameter fraction. FileIO reads or writes these six
' settings, using the same defaults as the constructor. Each *_Output function can also append
' explanatory lines to an output collection. The plain wrappers call them without one, and
' Generate_Output calls both to build a report section. DeflLimit_List scales the tip limit by
' each riser element's elevation ratio to give a limit per element.
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.Riser_Elements

Public Module Module_Defl_Criteria
    ''' <summary>
    ''' The limit functions match these strings in Select Case. Any other string leaves the function
    ''' result at its default of 0, so no line is written to Out.
    ''' </summary>
    Public Const DeflCriteria_None As String = "None"
    Public Const DeflCriteria_Meca As String = "Meca"
    Public Const DeflCriteria_Height As String = "Height"
    Public Const DeflCriteria_Diameter As String = "Diameter"

    Public Class clsDefl_Criteria
        Public Property Static_Criteria As String
        Public Property Static_Height As Double
        Public Property Static_Diameter As Double
        Public Property Vortex_Criteria As String
        Public Property Vortex_Height As Double
        Public Property Vortex_Diameter As Double

        '************************************************************************************************************************************************
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String)
            Try
                LineIO(objSR, objSW, ReadOrWrite, "DEFL_CRITERIA.STATIC_CRITERIA", Me.Static_Criteria, DeflCriteria_Meca)
                LineIO(objSR, objSW, ReadOrWrite, "DEFL_CRITERIA.STATIC_HEIGHT", Me.Static_Height, 200.0)
                LineIO(objSR, objSW, ReadOrWrite, "DEFL_CRITERIA.STATIC_DIAMETER", Me.Static_Diameter, 0.05)

                LineIO(objSR, objSW, ReadOrWrite, "DEFL_CRITERIA.Vortex_CRITERIA", Me.Vortex_Criteria, DeflCriteria_Meca)
                LineIO(objSR, objSW, ReadOrWrite, "DEFL_CRITERIA.Vortex_HEIGHT", Me.Vortex_Height, 200.0)
                LineIO(objSR, objSW, ReadOrWrite, "DEFL_CRITERIA.Vortex_DIAMETER", Me.Vortex_Diameter, 0.05)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Friend Function Clone() As clsDefl_Criteria
            Dim objNew As New clsDefl_Criteria
            With objNew
                .Static_Criteria = Me.Static_Criteria
                .Static_Height = Me.Static_Height
                .Static_Diameter = Me.Static_Diameter
                .Vortex_Criteria = Me.Vortex_Criteria
                .Vortex_Height = Me.Vortex_Height
                .Vortex_Diameter = Me.Vortex_Diameter
            End With
            Return objNew
        End Function

        Public Sub SetAll(ByVal _Static_Criteria As String, ByVal _Static_Height As Double, ByVal _Static_Diameter As Double, ByVal _Vortex_Criteria As String, ByVal _Vortex_Height As Double, ByVal _Vortex_Diameter As Double)
            Me.Static_Criteria = _Static_Criteria
            Me.Static_Height = _Static_Height
            Me.Static_Diameter = _Static_Diameter
            Me.Vortex_Criteria = _Vortex_Criteria
            Me.Vortex_Height = _Vortex_Height
            Me.Vortex_Diameter = _Vortex_Diameter
        End Sub


        'CTOR
        Public Sub New()
            Me.Static_Criteria = DeflCriteria_Meca
            Me.Static_Height = 200.0
            Me.Static_Diameter = 0.05
            Me.Vortex_Criteria = DeflCriteria_Meca
            Me.Vortex_Height = 200.0
            Me.Vortex_Diameter = 0.05
        End Sub


        ''' <summary>
        ''' The result is the stack height or diameter times 12. Examples: Meca with Stack_Ht 100
        ''' gives 100*12/100 = 12 when guyed and 100*12/133 ≈ 9.02 unguyed. Height with a divisor of
        ''' 200 gives 6. Diameter with TopOD 4 and a fraction of 0.05 gives 4*0.05*12 = 2.4. The
        ''' Height label always formats with "ENGLISH", whereas the Diameter label uses Units.
        ''' </summary>
        Public Function MaxTipDefl_Static_Output(ByVal TopOD As Double, ByVal Stack_Ht As Double, ByVal NumGuys As Integer, Optional ByVal Units As String = "ENGLISH", Optional ByRef Out As clsOutput_Collection = Nothing) As Double
            Try
                Select Case Me.Static_Criteria
                    Case DeflCriteria_Meca
                        If NumGuys > 0 Then
                            MaxTipDefl_Static_Output = Stack_Ht * 12 / 100
                            If Out IsNot Nothing Then Out.Add("MaxDefl", "Limitation based upon Stack Ht: Stack_Ht / 100", MaxTipDefl_Static_Output)
                        Else
                            MaxTipDefl_Static_Output = Stack_Ht * 12 / 133
                            If Out IsNot Nothing Then Out.Add("MaxDefl", "Limitation based upon Stack Ht: Stack_Ht / 133", MaxTipDefl_Static_Output)
                        End If
                    Case DeflCriteria_Height
                        MaxTipDefl_Static_Output = Stack_Ht * 12 / Me.Static_Height
                        If Out IsNot Nothing Then Out.Add("MaxDefl", "Limitation based upon Stack Ht: Stack_Ht / " & Unit_Integer.SendStrToForm(Me.Static_Height, "ENGLISH"), MaxTipDefl_Static_Output)
                    Case DeflCriteria_None
                        MaxTipDefl_Static_Output = 0
                        If Out IsNot Nothing Then Out.Add("MaxDefl", "No Deflection Limit", MaxTipDefl_Static_Output)
                    Case DeflCriteria_Diameter
                        MaxTipDefl_Static_Output = TopOD * Me.Static_Diameter * 12
                        If Out IsNot Nothing Then Out.Add("MaxDefl", "Limitation based upon a % of Top OD: Stack_Top_OD x " & Unit_Percentage.SendStrToForm(Me.Static_Diameter, Units), MaxTipDefl_Static_Output)
                End Select

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' NumGuys arrives as a Double and is converted to the Integer parameter with VB rounding,
        ''' so 0.4 becomes 0 and is treated as unguyed.
        ''' </summary>
        Public Function MaxTipDefl_Static(ByVal TopOD As Double, ByVal Stack_Ht As Double, ByVal NumGuys As Double) As Double
            Try
                MaxTipDefl_Static = MaxTipDefl_Static_Output(TopOD, Stack_Ht, NumGuys)
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        'Vortex Limit
        Public Function MaxTipDefl_Vortex_Output(ByVal TopOD As Double, ByVal Stack_Ht As Double, Optional ByVal Units As String = "ENGLISH", Optional ByRef Out As clsOutput_Collection = Nothing) As Double
            Try
                Select Case Me.Vortex_Criteria
                    Case DeflCriteria_Meca
                        MaxTipDefl_Vortex_Output = TopOD * 0.05 * 12
                        If Out IsNot Nothing Then Out.Add("DeflLimit", "Limitation based upon a % of Top OD: Stack_Top_OD x " & Unit_Percentage.SendStrToForm(0.05, Units), MaxTipDefl_Vortex_Output)
                    Case DeflCriteria_Height
                        MaxTipDefl_Vortex_Output = 12 * Stack_Ht / Me.Vortex_Height
                        If Out IsNot Nothing Then Out.Add("DeflLimit", "Limitation based upon Stack Ht: Stack_Ht / " & Unit_Integer.SendStrToForm(Me.Vortex_Height, Units), MaxTipDefl_Vortex_Output)
                    Case DeflCriteria_None
                        MaxTipDefl_Vortex_Output = 0.0
                        If Out IsNot Nothing Then Out.Add("DeflLimit", "No Deflection Limit", MaxTipDefl_Vortex_Output)
                    Case DeflCriteria_Diameter
                        MaxTipDefl_Vortex_Output = TopOD * Me.Vortex_Diameter * 12
                        If Out IsNot Nothing Then Out.Add("DeflLimit", "Limitation based upon a % of Top OD: Stack_Top_OD x " & Unit_Percentage.SendStrToForm(Me.Vortex_Diameter, Units), MaxTipDefl_Vortex_Output)
                End Select

                ' The division comes after Out.Add, so the report shows the value before dividing.
                ' Example: Meca with TopOD 4 logs 2.4 and returns 0.2. Unlike the static result,
                ' the value returned is not scaled by 12.
                MaxTipDefl_Vortex_Output /= 12

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Function MaxTipDefl_Vortex(ByVal TopOD As Double, ByVal Stack_Ht As Double) As Double
            Try
                MaxTipDefl_Vortex = MaxTipDefl_Vortex_Output(TopOD, Stack_Ht)
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' The collection being built is passed as Out, so each limit function appends its
        ''' explanation line under the matching heading. The two calls must stay between their own
        ''' AddLine headings for the text to line up.
        ''' </summary>
        Public Function Generate_Output(ByVal StackOD As Double, ByVal Stack_Ht As Double, ByVal NumGuys As Double, ByVal Units As String) As clsOutput_Collection
            Generate_Output = New clsOutput_Collection
            Try
                With Generate_Output
                    .AddHdr("    Deflection Criteria", "Deflection Criteria:", , "NEUTRAL", Windows.Forms.HorizontalAlignment.Left)
                    .AddBlank()

                    .AddLine("Deflection Criteria for Static Loading:")
                    MaxTipDefl_Static_Output(StackOD, Stack_Ht, NumGuys, Units, Generate_Output)
                    .AddBlank()

                    .AddLine("Deflection Criteria for Vortex Loading:")
                    MaxTipDefl_Vortex_Output(StackOD, Stack_Ht, Units, Generate_Output)

                    .AddBlank()
                End With
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' The loop runs to .Count inclusive, giving Count+1 entries. Each real element contributes
        ''' Elev/StackHt times the tip limit at its OD. Example: StackHt 100, Elev 50 and a static
        ''' tip limit of 12 give 6. The extra last entry reuses the final element with a ratio of 0,
        ''' so it is always 0. Because it reads Item(i - 1), the collection needs at least one
        ''' element.
        ''' </summary>
        Public Function DeflLimit_List(ByVal RisElems As clsRisElem_Collection, ByVal NumGuys As Integer, ByVal Vortex As Boolean) As ArrayList
            Dim _list As New ArrayList
            Try
                With RisElems
                    For i As Integer = 0 To .Count
                        Dim _RisElem As New clsRisElem
                        Dim PercentageDeflLimitToUse As Double
                        If i <= .Count - 1 Then
                            _RisElem = .Item(i)
                            PercentageDeflLimitToUse = (_RisElem.Elev) / (RisElems.StackHt)
                        Else
                            _RisElem = .Item(i - 1)
                            PercentageDeflLimitToUse = 0 / RisElems.StackHt
                        End If

                        If Vortex = True Then
                            ' Vortex entries come from the divided-by-12 vortex result, while
                            ' static entries keep the times-12 scale. The two kinds of list
                            ' therefore differ by a factor of 144 for the same raw limit.
                            _list.Add(PercentageDeflLimitToUse * MaxTipDefl_Vortex(_RisElem.OD, RisElems.StackHt))
                        Else
                            _list.Add(PercentageDeflLimitToUse * MaxTipDefl_Static(_RisElem.OD, RisElems.StackHt, NumGuys))
                        End If

                    Next

                    Return _list

                End With

            Catch ex As Exception
                Throw ex
            End Try

        End Function


    End Class


End Module
