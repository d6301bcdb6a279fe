' Holds one riser element's result for one load combination: end forces, axial and bending
' stresses, the limit-state factors A and Su, the allowable, and the unity ratios Case1 and Case2.
' SetAll fills the force and ratio fields but not Allow, Su or A, which the stress routines assign
' directly. WorstRatio is the core of the class, and Controlling_Case, Result and the worst-case
' tracking all compare through it. Clone gives an independent copy, so a stored worst entry does
' not follow later edits.
Partial Public Module Code_ISO13705

    Public Class clsActual_ISO13705

        Public Property ElBot As Double
        Public Property Shear As Double
        Public Property Moment As Double
        Public Property Vertical As Double
        Public Property fa As Double
        Public Property fb As Double
        Public Property Allow As Double
        Public Property Case1 As Double
        Public Property Case2 As Double
        Public Property Su As Double
        Public Property A As Double
        Public Property LoadIndex As Integer
        Public Property LoadNum As Integer

        Public Sub SetAll(ByVal _ElBot As Double,
                          ByVal _Shear As Double,
                          ByVal _Moment As Double,
                          ByVal _Vertical As Double,
                          ByVal _fa As Double,
                          ByVal _fb As Double,
                          ByVal _Case1 As Double,
                          ByVal _Case2 As Double,
                          ByVal _LoadIndex As Integer,
                          ByVal _LoadNum As Integer)

            Me.ElBot = _ElBot
            Me.Shear = _Shear
            Me.Moment = _Moment
            Me.Vertical = _Vertical
            Me.fa = _fa
            Me.fb = _fb

            Me.Case1 = _Case1
            Me.Case2 = _Case2
            Me.LoadIndex = _LoadIndex
            Me.LoadNum = _LoadNum

        End Sub

        ''' <summary>
        ''' Returns the larger of Case1 and Case2 through MecaFunctions.Maxvalue. The optional ByRef
        ''' argument also acts as a flag: if the caller passes Nothing (the default), no description
        ''' is written; if it passes any string, that string is overwritten with the description of
        ''' the case that matched.
        ''' </summary>
        Public Function WorstRatio(Optional ByRef Controlling_Case As String = Nothing) As Double

            Try
                Dim rVal As Double = MecaLibrary.MecaFunctions.Maxvalue(Me.Case1, Me.Case2)

                'ALLOW BACK DOOR OPPORTUNITY TO CHANGE THE CONTROLLING CASE
                Select Case rVal
                    ' Case1 is tested first, so when the two ratios are equal the Case1
                    ' description wins; if the maximum equals neither, the argument is left as it
                    ' was passed.
                    Case Is = Me.Case1
                        If Not Controlling_Case Is Nothing Then Controlling_Case = Me.Desc_Case1
                    Case Is = Me.Case2
                        ' Desc_Case2 returns an empty string, so a Case2 win reports no
                        ' description.
                        If Not Controlling_Case Is Nothing Then Controlling_Case = Me.Desc_Case2
                End Select

                Return rVal

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        Public Function Controlling_Case() As String

            ' Starts from a non-Nothing string so that WorstRatio writes the controlling
            ' description into it; the ratio itself is discarded.
            Dim rVal As String = ""
            Dim WorstVal As Double = Me.WorstRatio(rVal)
            Return rVal

        End Function
        Public Function Result() As String
            Dim dVal As Double = Me.WorstRatio()
            ' A ratio of exactly 1 still passes; only values strictly above 1 fail.
            If dVal > 1 Then Return "FAIL" Else Return "PASS"
        End Function
        Public Function Desc_Case1() As String
            Return "Combined Bending & Axial"
        End Function
        Public Function Desc_Case2() As String
            Return ""
        End Function
        ''' <summary>
        ''' Copies every property into a new instance, including Allow, Su and A, which SetAll does
        ''' not touch; all members are numeric, so the copy shares nothing with the original.
        ''' </summary>
        Public Function Clone() As clsActual_ISO13705

            Dim rVal As New clsActual_ISO13705

            'INTEGER
            Dim _LoadNum As Integer = Me.LoadNum
            rVal.LoadNum = _LoadNum

            Dim _ElBot As Double = Me.ElBot
            rVal.ElBot = _ElBot

            Dim _Shear As Double = Me.Shear
            rVal.Shear = _Shear

            Dim _Moment As Double = Me.Moment
            rVal.Moment = _Moment

            Dim _Vertical As Double = Me.Vertical
            rVal.Vertical = _Vertical

            Dim _fa As Double = Me.fa
            rVal.fa = _fa

            Dim _fb As Double = Me.fb
            rVal.fb = _fb

            Dim _Case1 As Double = Me.Case1
            rVal.Case1 = _Case1

            Dim _Case2 As Double = Me.Case2
            rVal.Case2 = _Case2

            Dim _LoadIndex As Integer = Me.LoadIndex
            rVal.LoadIndex = _LoadIndex

            rVal.Allow = Me.Allow
            rVal.Su = Me.Su
            rVal.A = Me.A

            Return rVal

        End Function

    End Class

End Module
