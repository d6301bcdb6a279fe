' Produces the EN 1998 seismic report section for an analysed model, along with the seismic loads
' that come from it. Seismic first writes the spectrum inputs to an output collection. It then
' takes the structure period from the frequency of the mode returned by MinPeriodFirstMode and
' samples the design spectrum through Calc_Sd at fixed fractions of Tb, Tc and Td, followed by a
' stretch out to 10 s. The sampled collection is printed and passed with the FEA model to
' RespSpect, and its SeismicLoads replace the class's own, which the method empties on entry.
' Clone copies the spectrum settings into a new instance.
Imports devDept.Graphics
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_FEA_Results
Imports MecaLibrary.MecaUnits
Imports SelectPdf
Imports MecaLibrary.MembJointLoads
Imports devDept.Geometry
Imports Bluebit.MatrixLibrary
Imports System.Math
Imports devDept.Eyeshot
Imports System.Drawing
Imports IxmeTo.Module_EQ_Response
Imports IxmeTo.Code_ASCE
Imports IxmeTo.DesWindMod
Imports IxmeTo.modGenUtils
Imports IxmeTo.Module_NTA

Partial Public Module Code_Euro

    Partial Public Class clsEQ_Euro

#Region "Seismic"
        Public Function Seismic(ByVal FEA As clsRisFEA, ByVal Elev_Adj As Double, _
       ByVal Units As String, ByRef TOC As clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection
            Try
                Dim Out As New MecaLibrary.MecaOutput.clsOutput_Collection

                ' Emptied before any work, so if a later step throws, no loads from an earlier run
                ' remain; they are refilled only at the end.
                SeismicLoads.Clear()

                Dim Hdr1 As String = "Seismic Loads per Euroode"
                Dim Hdr2 As String = "EN 1998-1 and 1998-6 Seismic Analysis"
                Dim Hdr3 As String = "Response Spectrum Analysis"
                Out.AddHdr(Hdr1, Hdr2, Hdr3, "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                Out.AddBlank()

                ' The inputs are all reported in the "ENGLISH" unit system whatever the Units
                ' argument is, which is applied only to the period and the response spectrum.
                Out.Add("ag", "Design ground acceleration on type A ground", ag, "ENGLISH", Unit_None3, Nothing)
                Out.Add("I", "Importance Class", Importance, "ENGLISH", Unit_None3, Nothing)
                Out.Add("Shape", "Shape of the Spectrum [EN 1998-1 Para 3.2.2.2]", Shape, "ENGLISH", Unit_String, Nothing)
                Out.Add("q", "Behaviour Factor [EN 1998-6 Para 3.3]", q, "ENGLISH", Unit_None3, Nothing)
                Out.Add("Beta", "Lower bound factor for the horizontal design spectrum", Beta, "ENGLISH", Unit_None3, Nothing)
                Out.Add("n", "Damping Correction factor", n, "ENGLISH", Unit_None3, Nothing)
                Out.Add("Ground", "Type of Ground", Ground, "ENGLISH", Unit_String, Nothing)
                Out.Add("S", "The Soil Factor ", S, "ENGLISH", Unit_None3, Nothing)
                Out.Add("Tb", "Lower limit of the period of the constant spectral acceleration ", Tb, "ENGLISH", Unit_Sec, Nothing)
                Out.Add("Tc", "Upper limit of the period of the constant spectral acceleration ", Tc, "ENGLISH", Unit_Sec, Nothing)
                Out.Add("Td", "Beginning of constant displ response range of the spectrum ", Td, "ENGLISH", Unit_Sec, Nothing)
                Out.Add("Fac_Live", "Factor to apply to the Live Loads to be treated as Mass", Fac_Live, "ENGLISH", Unit_None3, Nothing)
                Out.Add("Fac_Oper", "Factor to apply to the Operating Loads to be treated as Mass", Fac_Oper, "ENGLISH", Unit_None3, Nothing)

                'OBTAIN THE VALUE OF T BY TRANSFORMING THE FREQUENCY INTO PERIOD
                Dim Mode As clsDynMode = FEA.DynModes.MinPeriodFirstMode
                ' Period is the reciprocal of frequency, so a mode at 2.5 Hz gives T = 0.4 s.
                ' Being Double division, a zero frequency yields infinity rather than an
                ' exception.
                Dim T = (1 / Mode.Frequency)
                Out.Add("T", "Period of Structure", T, Units, Unit_Period, Nothing)

                ' Each Add pairs a period with the spectral value Calc_Sd returns for it, and
                ' Nothing is passed as the second argument for every point.
                Dim Response As New clsEQ_Response_Collection
                Dim Temp As Double

                'RESPONSE SPECTRUM FOR EN 1998-1 AND 1998-6
                Dim myTb As Double = Tb()
                Dim myTc As Double = Tc()
                Dim myTd As Double = Td()
                '(1) START AT ZERO
                Temp = 0
                ' Period zero anchors the start of the curve, and the next three points subdivide
                ' the rising branch up to Tb.
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(2) AT TB/4
                Temp = myTb / 4
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(3) AT TB/2
                Temp = myTb / 2
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(4) AT 3TB/4
                Temp = 3 * myTb / 4
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(5) AT TB - END OF BASIC BEGIN OF CONSTANT ACC PLATEAU
                Temp = myTb
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(6) AT TC - END OF CONSTANT ACC PLATEAU
                Temp = myTc
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(7) AT TC + TD/4
                Temp = myTc + myTd / 4
                ' These offsets are added to Tc rather than spread between Tc and Td, so the
                ' points run from Tc to Tc + Td.
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(8) AT TC + TD/2
                Temp = myTc + myTd / 2
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(9) AT TC + 3TD/4
                Temp = myTc + 3 * myTd / 4
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                '(10) AT TC + TD
                Temp = myTc + myTd
                Response.Add(Temp, Calc_Sd(Temp, Nothing))
                'AT T = TD THROUGH 10 SEC.
                Dim NumModes As Integer = 3
                ' Splits the range from Td to 10 s into three equal steps, giving four points.
                ' With Td = 2, Increment = 8/3 and M takes about 2, 4.67, 7.33 and 10.
                Dim Increment As Double = (10 - myTd) / NumModes
                For M As Double = myTd To myTd + NumModes * Increment Step Increment
                    Response.Add(M, Calc_Sd(M, Nothing))
                Next

                ' The sampled points are tabulated first, then RespSpect uses them with the model,
                ' and TOC is handed on by reference.
                Out.Add(Response.Generate_Output)

                Out.AddBlank()

                Out.Add(Response.RespSpect(FEA, Units, TOC))

                ' This is the only place in the method where SeismicLoads is refilled, taken
                ' through Clone of the collection that Response built.
                SeismicLoads = Response.SeismicLoads.Clone
                Return Out

            Catch ex As Exception
                Throw ex
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Copies the stored inputs, including Custom_S, Custom_Tb, Custom_Tc and Custom_Td, while
        ''' S, Tb, Tc, Td and n are not assigned here.
        ''' </summary>
        Friend Function Clone() As clsEQ_Euro
            Dim RetEQ_Euro As New clsEQ_Euro
            With RetEQ_Euro
                .q = q
                .Importance = Importance
                .ag = ag
                .Ground = Ground
                .Shape = Shape
                .Beta = Beta
                .Custom_S = Custom_S
                .Custom_Tb = Custom_Tb
                .Custom_Tc = Custom_Tc
                .Custom_Td = Custom_Td
                ' Val converts the factor through its string form to a Double, so a non-numeric
                ' value becomes 0.
                .Fac_Live = Val(Fac_Live)
                .Fac_Oper = Val(Fac_Oper)
            End With

            Return RetEQ_Euro
        End Function
    End Class

End Module
