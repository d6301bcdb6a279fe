Imports MecaLibrary
Imports Bluebit.MatrixLibrary

''' <summary>
''' The riser's finite-element model as 001's analysis builds and solves it (FEA_Setup,
''' Solve_Linear through the matrix stand-in's inverse, FEA_Setup_Col and the mode solve), on a
''' 100 ft fixed-base steel cantilever: OD 24 in, wall 0.5 in, E 29e6 psi, 490 lb/ft3,
''' 20 members of 5 ft. I = pi/64 (24^4 - 23^4) = 2549.35 in4, EI = 7.3931e10 lb-in2, L = 1200 in.
''' </summary>
Public Class FEATests

    Private Const EI As Double = 29000000.0 * Math.PI / 64 * (24.0 ^ 4 - 23.0 ^ 4)
    Private Const L As Double = 1200

    ''' <summary>One riser, fixed at its base, sequenced into elements as the analysis does.</summary>
    Friend Shared Function Cantilever(Optional ByVal PropAtTop As Boolean = False) As BribeLor.Riser.clsRiser_Collection
        Dim Risers As New BribeLor.Riser.clsRiser_Collection
        Dim R As New BribeLor.Riser.clsRiser
        R.Diameters.Add(100, 2)
        R.Thickness.Add(100, 0.5)
        R.RisMatls.Add("A36", 100, 490, 70, 36000, 29000000.0, 20000, 0.0000065, 70, 36000, 29000000.0, 20000, 0.0000065, 58000, 58000)
        R.RisSupports.Add("Base", 0, 1, 1, 1, 1, 1, 1, 0)
        If PropAtTop Then R.RisSupports.Add("Guide", 100, 1, 0, 0, 0, 0, 0, 0)
        R.Settings.Element_Size = 5
        Risers.Add(R)
        R.SequenceAll(True, True, True, False)
        Return Risers
    End Function

    Private Shared Function StaticModel(ByVal Risers As BribeLor.Riser.clsRiser_Collection) As Meca_RisFEA.clsRisFEA
        Dim Cfg As New Meca_FEA.clsConfig
        Cfg.SetAll(False, False, 0, 90, "Static")
        Return Risers.FEA_Setup(Cfg, False, False)
    End Function

    <Fact>
    Public Sub TipLoadsGivePL3Over3EIAndTheBaseReactions()
        Dim Risers = Cantilever()
        Dim FEA = StaticModel(Risers)
        Assert.Equal(20, FEA.Members.Count)
        ' Load 1: 1000 lb along X at the top joint; load 2: 2000 lb along Z.
        Dim Loads As New Matrix(FEA.NEQ, 2)
        Loads(0, 0) = 1000
        Loads(2, 1) = 2000
        FEA.Loads = Loads
        Risers.Solve_Linear(FEA)

        ' Tip deflection PL^3/3EI: 1000 * 1200^3 / (3 * 7.3931e10) = 7.7910 in; 15.5820 in for 2000 lb.
        Dim Tip As Integer = FEA.Joints(0).Num
        Assert.Equal(1000 * L ^ 3 / (3 * EI), FEA.JointDefl.GetDefl(Tip, 1, 1), 4)
        Assert.Equal(2000 * L ^ 3 / (3 * EI), FEA.JointDefl.GetDefl(Tip, 3, 2), 4)
        Assert.Equal(0, FEA.JointDefl.GetDefl(Tip, 1, 2), 6)

        ' The base takes the load and the moment P L (forces of the riser on its support):
        ' Fx = 1000 lb, Mz = -1000 * 1200 = -1.2e6 in-lb; Fz = 2000 lb, Mx = +2.4e6 in-lb.
        Dim Base As Integer = FEA.Joints(FEA.Joints.Count - 1).Num
        Dim R1 = FEA.Reactions.Find_Reactions(Base, 1, 0)
        Assert.Equal(1000, R1.Fx, 3)
        Assert.Equal(-1200000.0, R1.Mz, 1)
        Dim R2 = FEA.Reactions.Find_Reactions(Base, 2, 0)
        Assert.Equal(2000, R2.Fz, 3)
        Assert.Equal(2400000.0, R2.Mx, 1)
    End Sub

    <Fact>
    Public Sub SupportAtAnElevationTakesThePropReaction()
        ' A guide at the top (X only) over the fixed base makes a propped cantilever. A load P at
        ' mid-height gives the prop 5P/16 and the base 11P/16 and 3PL/16 (beam tables).
        Dim Risers = Cantilever(True)
        Dim FEA = StaticModel(Risers)
        Assert.Equal(2, FEA.Restraints.Count)
        Dim Mid As Integer = FEA.Joints.FindIndex(FEA.Joints.FindJointNum(0, 50, 0))
        Dim Loads As New Matrix(FEA.NEQ, 1)
        Loads(Mid * 6, 0) = 1000
        FEA.Loads = Loads
        Risers.Solve_Linear(FEA)

        Dim Top = FEA.Reactions.Find_Reactions(FEA.Joints(0).Num, 1, 0)
        Dim Base = FEA.Reactions.Find_Reactions(FEA.Joints(FEA.Joints.Count - 1).Num, 1, 0)
        Assert.Equal(5 * 1000 / 16.0, Top.Fx, 3)
        Assert.Equal(0, Top.Fz, 6)
        Assert.Equal(11 * 1000 / 16.0, Base.Fx, 3)
        Assert.Equal(-3 * 1000 * L / 16, Base.Mz, 0)
    End Sub

    <Fact>
    Public Sub FirstNaturalFrequencyMatchesTheClosedForm()
        Dim Risers = Cantilever()
        Dim R As BribeLor.Riser.clsRiser = Risers(0)
        ' The shell weight gives the riser masses, as in the analysis.
        R.CalcWeightSummary(Risers.TOC, Nothing, "Empty Weight", True, Risers.CheckOut)
        Risers.Configs_NF.Add(False, False, 0, 90, "Static")
        Dim Models = Risers.FEA_Setup_Col(Risers.Configs_NF, True, False)
        For Each FEA As Meca_RisFEA.clsRisFEA In Models
            FEA.Setup_Matricies(FEA.LoadsBC)
            Assert.True(FEA.Solve_Modes(3))
        Next
        Dim f1 As Double = Models.FEA_MinFreq().DynModes.MinFreqMode().Frequency

        ' f1 = 1.875^2/(2 pi) sqrt(EI/(m L^4)); m = 490/1728 lb/in3 * pi/4 (24^2 - 23^2) in2 / 386.09
        ' = 0.027111 lb-s2/in2, so f1 = 0.5595 * sqrt(7.3931e10 / (0.027111 * 1200^4)) = 0.6417 Hz.
        Dim m As Double = 490 / 1728.0 * Math.PI / 4 * (24.0 ^ 2 - 23.0 ^ 2) / 386.09
        Dim Closed As Double = 1.875 ^ 2 / (2 * Math.PI) * Math.Sqrt(EI / (m * L ^ 4))
        Assert.InRange(f1, Closed * 0.99, Closed * 1.01)
    End Sub
End Class
