' Stores lift settings (impact and stress factors, upper and lower lift elevations, deflection
' ratios, angle mode) and turns them into one deflection limit per element elevation. Values come
' from the constructor defaults, from SetAll, or from FileIO, which uses one call sequence for
' both reading and writing. DeflLimit_List then uses LiftUpr, LiftLwr, DeflBeam and DeflCant
' against an element collection.
Option Explicit Off

Public Module Module_Lift

  ''' <summary>
  ''' Allowed codes for LiftAngles; nothing in this class reads the property back to branch on them.
  ''' </summary>
  Public Const LiftAngles_Horiz As Integer = 1
  Public Const LiftAngles_Inc45Deg As Integer = 2
  Public Const LiftAngles_Inc10Deg As Integer = 3
  Public Const LiftAngles_Inc5Deg As Integer = 4

  Public Class clsLift
    Public Property ImpactFac As Double
    Public Property LiftUpr As Double
    Public Property LiftLwr As Double
    Public Property StressFac As Double
    Public Property LwrRadOffset As Double
    Public Property DeflBeam As Double
    Public Property DeflCant As Double
    Public Property LiftAngles As Integer
    Public Property UseImpact As Boolean

    ''' <summary>
    ''' The constructor defaults differ from the defaults FileIO passes to LineIO (1 and 0 for these
    ''' two keys).
    ''' </summary>
    Public Sub New()
      ImpactFac = 1.5
      LwrRadOffset = -1
    End Sub

    ''' <summary>
    ''' _SafetyFac is stored in StressFac and saved under the key LIFT.SAFETYFAC.
    ''' </summary>
    Public Sub SetAll(ByVal _ImpactFac As Double, ByVal _LiftUpr As Double, ByVal _LiftLwr As Double,
                      ByVal _SafetyFac As Double, ByVal _LwrRadOffset As Double, ByVal _DeflBeam As Double,
                      ByVal _DeflCant As Double, ByVal _LiftAngles As Integer, ByVal _UseImpact As Boolean)
      ImpactFac = _ImpactFac
      LiftUpr = _LiftUpr
      LiftLwr = _LiftLwr
      StressFac = _SafetyFac
      LwrRadOffset = _LwrRadOffset
      DeflBeam = _DeflBeam
      DeflCant = _DeflCant
      LiftAngles = _LiftAngles
      UseImpact = _UseImpact

    End Sub

    Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String)
      Try
        ' ReadOrWrite picks the direction for every key; the final argument is that key's default
        ' value for LineIO.
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.IMPACTFAC", ImpactFac, 1)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.LIFTUPR", LiftUpr, 0)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.LIFTLWR", LiftLwr, 0)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.SAFETYFAC", StressFac, 1.5)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.LWRRADOFFSET", LwrRadOffset, 0)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.DEFLBEAM", DeflBeam, 200)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.DEFLCANT", DeflCant, 200)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.LIFTANGLES", LiftAngles, 1)
        Call MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LIFT.USEIMPACT", UseImpact, False)

      Catch ex As Exception
        Throw ex
      End Try
    End Sub

    Public Function DeflLimit_List(ByVal RisElems As MecaLibrary.Riser_Elements.clsRisElem_Collection) As ArrayList
      Dim ArrDeflLimits As New ArrayList
      Try
        ' Runs Count+1 passes; the extra pass reuses the last element at elevation 0, so the list
        ' holds Count+1 limits.
        For i As Integer = 0 To RisElems.Count
          Dim obj As New MecaLibrary.Riser_Elements.clsRisElem
          Dim ElemElev As Double
          If i <= RisElems.Count - 1 Then
            obj = RisElems.Item(i)
            ElemElev = obj.Elev
          Else
            obj = RisElems.Item(i - 1)
            ElemElev = 0
          End If

          Dim DeflLimit As Double
          ' Above the upper lift the element is a cantilever: with LiftUpr 100, Elev 150 and
          ' DeflCant 200, the limit is 50*12/200 = 3.
          If ElemElev > LiftUpr Then
            Dim Dist As Double = ElemElev - LiftUpr
            DeflLimit = (Dist * 12) / DeflCant
          ElseIf ElemElev < LiftLwr Then
            Dim Dist As Double = LiftLwr - ElemElev
            DeflLimit = (Dist * 12) / DeflCant
          Else 'In pipe elevation between upper and lower lift angles
            ' Between the lifts the span is the full lift spacing, whatever the element's
            ' elevation: 100 minus 40 gives 60*12/200 = 3.6.
            Dim Dist As Double = LiftUpr - LiftLwr
            DeflLimit = (Dist * 12) / DeflBeam
          End If

          ArrDeflLimits.Add(DeflLimit)
        Next
        Return ArrDeflLimits
      Catch ex As Exception
        Throw ex
      End Try

    End Function

  End Class

End Module
