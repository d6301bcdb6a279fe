' A small modal dialog picks how one guy set's wire is terminated: spelter, rope clips, or none.
' Each LaunchForm overload copies its inputs into the form's properties, clones the chosen set's
' hardware into HardInst, shows the form modally, and afterwards copies HardInst back into the
' caller's collection at the same index. Load sets the option buttons from HardInst.GuyTerm. Close
' checks the choice against the guy diameter and wire type, then writes GuyTerm, ShackleSize and
' Eff. The write-back runs after ShowDialog whichever button ended the dialog, so Cancel returns
' HardInst as it stood.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Serialization
Imports MecaLibrary.UnitConversion
Imports MecaLibrary.Module_Guys

Public Class frmStkConnHelp
    Public Property Units_Form As String
    Public Property Elev_Max As Double
    Public Property Elev_Min As Double
    Public Property Elev_Adj As Double
    Public Property GuySets As clsGuySet_Collection = New clsGuySet_Collection
    Public Property GuyHardware As frmGuyHardware
    ''' <summary>
    ''' Zero-based position in GuySets of the set being edited; the first two LaunchForm overloads
    ''' assign it.
    ''' </summary>
    Dim index As Integer
    ''' <summary>
    ''' Working copy of the selected set's hardware; it is cloned on the way in and cloned again on
    ''' the way out, so edits reach the caller only through LaunchForm.
    ''' </summary>
    Public Property HardInst As New clsGuyHardware
    ''' <summary>
    ''' Termination efficiency set on Close: 1.0 for spelter, 0.8 for rope clips; LaunchForm does
    ''' not copy it back to the caller.
    ''' </summary>
    Public Property Eff As Double
    Public Property Guys As New clsGuySys

    Dim _ControlTracker As FormControlTracker

#Region "Control"

    Private Sub btnNone_Click(sender As Object, e As EventArgs) Handles btnNone.Click
        Try

            ' HardInst is replaced by the hardware of a newly constructed set, or by new hardware
            ' when that is Nothing, so values cloned in LaunchForm are dropped and only GuyTerm
            ' "None" is set; Eff is left unchanged.
            Dim Guy As New clsGuySet

            If Not Guy Is Nothing Then
                HardInst = Guy.Hardware
            Else
                HardInst = New clsGuyHardware
            End If

            If Not Guy.Hardware Is Nothing Then
                HardInst = Guy.Hardware
            Else
                HardInst = New clsGuyHardware
            End If

            HardInst.GuyTerm = "None"

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click

        Dim GWIndex As Short = 1

        GWIndex = index

        Try

            ' If neither option is checked, Eff and GuyTerm keep their previous values.
            If optStkSpelter.Checked Then
                Eff = 1.0#
                HardInst.GuyTerm = "Spelter"

            ElseIf optStkRopeClips.Checked Then
                Eff = 0.8
                HardInst.GuyTerm = "Rope Clips"

            End If

            HardInst.ShackleSize = "G-213/S-213 25"

            ' We need to check if the Guy is bigger than 2.25 if so then it cannot be Rope Clips
            If GuySets.Item(index).Dia > 2.25 Then
                If optStkRopeClips.Checked Then
                    HardInst.GuyTerm = "Spelter"
                    MsgBox("The Guy Diameter is greater than 2.25 inches therefore the Guy Termination must be Spelter.", vbInformation + vbOKOnly, "Error")
                    optStkSpelter.Checked = True
                    Exit Sub
                End If
            End If

            If Not HardInst Is Nothing Then
                ' STRAND wire allows only spelter, with the same stay-open behaviour; for other
                ' wire types GuyTerm is set again to match the checked option.
                If HardInst.WireType = "STRAND" Then
                    If optStkRopeClips.Checked Then
                        MsgBox("When the WIRE TYPE = 'STRAND' then the GUY TERMINATION must be 'Spelter'.", vbOKOnly + vbCritical, "Error")
                        optStkSpelter.Checked = True
                        HardInst.GuyTerm = "Spelter"
                        HardInst.ShackleSize = "G-213/S-213 25"

                        Exit Sub

                    End If

                Else
                    HardInst.ShackleSize = "G-213/S-213 25"

                    If optStkRopeClips.Checked Then
                        HardInst.GuyTerm = "Rope Clips"
                    Else
                        HardInst.GuyTerm = "Spelter"
                    End If
                End If

            End If

            ' IsDataChanged is only ever raised here, never cleared. When it was already True at
            ' load, no tracker was created, and this test skips the tracker.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty = True Then IsDataChanged = True
            End If

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub StkConnHelp_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        Try
            Dim GWIndex As Int16 = 1

            GWIndex = index

            If Not HardInst Is Nothing Then
                ' An unrecognised GuyTerm such as "None" leaves both options as designed.
                If HardInst.GuyTerm = "Spelter" Then
                    optStkRopeClips.Checked = False
                    optStkSpelter.Checked = True

                ElseIf HardInst.GuyTerm = "Rope Clips" Then
                    optStkRopeClips.Checked = True
                    optStkSpelter.Checked = False

                End If
            End If

            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub optStkRopeClips_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optStkRopeClips.CheckedChanged

        ' The two handlers keep the options mutually exclusive; Checked is read late-bound through
        ' the Object sender.
        If eventSender.Checked Then
            optStkSpelter.Checked = False
        End If

    End Sub

    Private Sub optStkSpelter_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optStkSpelter.CheckedChanged

        If eventSender.Checked Then
            optStkRopeClips.Checked = False
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

#End Region

    ' Overload for New Prj File
    Public Sub LaunchForm(ByRef _Guys As clsGuySys, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String, _GuyHardware As frmGuyHardware)
        Try
            Units_Form = _Units
            Elev_Max = _ElevMax
            Elev_Min = _ElevMin
            Elev_Adj = _ElevAdj
            GuyHardware = _GuyHardware
            Guys = _Guys

            ' GWIndex is one-based, so GWIndex 3 selects element 2. When index is past the end of
            ' the collection, HardInst is not loaded and nothing is written back.
            index = GuyHardware.GWIndex - 1

            If Not (index > _Guys.GuySets.Count - 1) Then
                ' This overload shares the caller's collection rather than a clone, so the
                ' diameter check reads the caller's own data.
                GuySets = _Guys.GuySets
                HardInst = _Guys.GuySets(index).Hardware.Clone
            End If

            Me.ShowDialog()

            If Not (index > _Guys.GuySets.Count - 1) Then
                _Guys.GuySets = GuySets
                _Guys.GuySets(index).Hardware = HardInst.Clone
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    '    Overload for Form when it comes from another form
    Public Sub LaunchForm(ByRef _GuySets As clsGuySet_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String, _index As Integer)
        Try
            Units_Form = _Units
            Elev_Max = _ElevMax
            Elev_Min = _ElevMin
            Elev_Adj = _ElevAdj
            ' This overload works on a clone. After the dialog, the caller's ByRef variable is
            ' replaced by a fresh clone of GuySets before the hardware is stored.
            GuySets = _GuySets.Clone

            index = _index

            If Not (index > _GuySets.Count - 1) Then
                HardInst = _GuySets(index).Hardware.Clone
            End If

            Me.ShowDialog()

            _GuySets = GuySets.Clone
            If Not (index > _GuySets.Count - 1) Then
                _GuySets(index).Hardware = HardInst.Clone
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ' PRJ Overload
    Public Sub LaunchForm(ByRef _Guys As clsGuySys, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)

        Try
            Units_Form = _Units
            Elev_Max = _ElevMax
            Elev_Min = _ElevMin
            Elev_Adj = _ElevAdj
            Guys = _Guys

            ' index is not assigned here, so it keeps whatever value the form already holds, which
            ' is zero on a new instance.
            If Not (index > _Guys.GuySets.Count - 1) Then
                HardInst = _Guys.GuySets(index).Hardware.Clone
            End If

            Me.ShowDialog()

            If Not (index > _Guys.GuySets.Count - 1) Then
                _Guys.GuySets(index).Hardware = HardInst.Clone
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

End Class
